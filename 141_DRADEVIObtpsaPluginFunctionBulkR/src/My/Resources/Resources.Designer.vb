Namespace My.Resources

    '''<summary>
    '''  用於查詢當地語系化字串等諸如此類的強類型資源類別
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  傳回這個類別使用的快取 ResourceManager 執行個體。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DRADEVIO.bt.psa.PluginFunction.BulkRootCertificateSetting.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  覆寫目前執行緒的 CurrentUICulture 屬性，對象是所有
        '''  使用這個強類型資源類別的資源查閱。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Abnormal_End() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Abnormal_End", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_BulkRootCertificateSettingConnectDestinationDevicePanel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_BulkRootCertificateSettingConnectDestinationDevicePanel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_BulkRootCertificateSettingTitleSelectDestinationDevicePanel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_BulkRootCertificateSettingTitleSelectDestinationDevicePanel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_BulkRootCertificateSettingTitleSelectSourceDevicePanel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_BulkRootCertificateSettingTitleSelectSourceDevicePanel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_BulkRootCertificateSettingTitleStartConfirm() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_BulkRootCertificateSettingTitleStartConfirm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_BulkRootCertificateSettingTitleWriteCertDataResult() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_BulkRootCertificateSettingTitleWriteCertDataResult", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Button_Complete() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Button_Complete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Button_Complete_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Button_Complete_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Button_Start() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Button_Start", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Button_Start_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Button_Start_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CertAddInfomation() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CertAddInfomation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CertType_ENTITY() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CertType_ENTITY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CertType_INTERMEDIATE() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CertType_INTERMEDIATE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CertType_ROOT() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CertType_ROOT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CertType_UNTRUSTED() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CertType_UNTRUSTED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ColCertType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ColCertType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ColIssuer() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ColIssuer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ColStatus() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ColStatus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ColSubject() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ColSubject", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Column_Add() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Column_Add", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Column_AddressFunction() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Column_AddressFunction", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Column_AuthenticationFunction() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Column_AuthenticationFunction", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Column_Delete() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Column_Delete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Column_GroupName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Column_GroupName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Column_HostAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Column_HostAddress", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Column_ModelName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Column_ModelName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Column_RegisterName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Column_RegisterName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Column_SelectStatus() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Column_SelectStatus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Column_SysName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Column_SysName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CommonButtonBack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CommonButtonBack", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CommonButtonBackToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CommonButtonBackToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CommonButtonCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CommonButtonCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CommonButtonCancelToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CommonButtonCancelToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CommonButtonNext() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CommonButtonNext", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CommonButtonNextToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CommonButtonNextToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CommonCompleteError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CommonCompleteError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CommonCompleteSuccess() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CommonCompleteSuccess", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CommonConfirmConnectError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CommonConfirmConnectError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CommonErrorNoLastAccessData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CommonErrorNoLastAccessData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CommonWizardAbortWarning() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_CommonWizardAbortWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstDateLimit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstDateLimit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstFailureLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstFailureLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_AUTHMODE_ERROR() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_AUTHMODE_ERROR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_AUTHMODE_NONE() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_AUTHMODE_NONE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_AUTHMODE_TRACKACCOUNT() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_AUTHMODE_TRACKACCOUNT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_AUTHMODE_TRACKPASSWORDONLY() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_AUTHMODE_TRACKPASSWORDONLY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_AUTHMODE_USERANDTRACK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_AUTHMODE_USERANDTRACK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_AUTHMODE_USERONLY() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_AUTHMODE_USERONLY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_DEFAULT() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_DEFAULT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_DEFAULT_NAME() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_DEFAULT_NAME", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_ENABLE() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_ENABLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_NOTPERMISSION() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_NOTPERMISSION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_NOTSUPPORT() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_NOTSUPPORT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_PERMISSION_NO() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_PERMISSION_NO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_PERMISSION_YES() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_PERMISSION_YES", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_SELECT_AUTOIP() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_SELECT_AUTOIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_SELECT_OFF() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_SELECT_OFF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_SELECT_ON() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_SELECT_ON", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_SELECT_REGISTERD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_SELECT_REGISTERD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_SHOWLIST_OFF() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_SHOWLIST_OFF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_SHOWLIST_ON() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_SHOWLIST_ON", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_SSL_OFF() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_SSL_OFF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_SSL_ON() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_SSL_ON", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_UPDATE() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_UPDATE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_WEEKLYTIMER_NOTLIMIT() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstLABEL_WEEKLYTIMER_NOTLIMIT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstMessageBoxTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstMessageBoxTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstRegistCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstRegistCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstSuccessLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstSuccessLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstWaiting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ConstWaiting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Count_Device() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Count_Device", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_EditStatus_APPEND() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_EditStatus_APPEND", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_EditStatus_DELETE() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_EditStatus_DELETE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_EditStatus_ERROR() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_EditStatus_ERROR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_EditStatus_MODIFY() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_EditStatus_MODIFY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_EditStatus_NO_EDIT() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_EditStatus_NO_EDIT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ErrorCertFile() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ErrorCertFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ErrorCertSize() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_ErrorCertSize", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Filterpsa() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Filterpsa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_ConnectSourceDevicePanel_lblDeviceList_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_ConnectSourceDevicePanel_lblDeviceList_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_ConnectSourceDevicePanel_lblListCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_ConnectSourceDevicePanel_lblListCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_FWizardMain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_FWizardMain", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_FWizardMain_btnBack_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_FWizardMain_btnBack_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_FWizardMain_btnBack_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_FWizardMain_btnBack_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_FWizardMain_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_FWizardMain_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_FWizardMain_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_FWizardMain_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_FWizardMain_btnNext_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_FWizardMain_btnNext_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_FWizardMain_btnNext_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_FWizardMain_btnNext_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_FWizardMain_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_FWizardMain_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_FWizardMain_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_FWizardMain_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectDestinationDevicePanel_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectDestinationDevicePanel_btnDelete_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectDestinationDevicePanel_btnDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectDestinationDevicePanel_btnDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectDestinationDevicePanel_btnDetail_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectDestinationDevicePanel_btnDetail_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectDestinationDevicePanel_btnDetail_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectDestinationDevicePanel_btnDetail_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectDestinationDevicePanel_btnSelect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectDestinationDevicePanel_btnSelect_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectDestinationDevicePanel_btnSelect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectDestinationDevicePanel_btnSelect_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectDestinationDevicePanel_ctmSearch() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectDestinationDevicePanel_ctmSearch", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectDestinationDevicePanel_ctmSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectDestinationDevicePanel_ctmSelect", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectDestinationDevicePanel_ctmUnselect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectDestinationDevicePanel_ctmUnselect", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectDestinationDevicePanel_lblCertList() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectDestinationDevicePanel_lblCertList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectDestinationDevicePanel_lblListCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectDestinationDevicePanel_lblListCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectSourceDevicePanel_btnChangePassword_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectSourceDevicePanel_btnChangePassword_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectSourceDevicePanel_btnChangePassword_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectSourceDevicePanel_btnChangePassword_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectSourceDevicePanel_btnSelect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectSourceDevicePanel_btnSelect_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectSourceDevicePanel_btnSelect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectSourceDevicePanel_btnSelect_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectSourceDevicePanel_btnUnselect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectSourceDevicePanel_btnUnselect_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectSourceDevicePanel_btnUnselect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectSourceDevicePanel_btnUnselect_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectSourceDevicePanel_lblDeviceList_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_SelectSourceDevicePanel_lblDeviceList_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_StartConfirm_lblDeviceList_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_StartConfirm_lblDeviceList_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_WriteCertDataResult_btnLog_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_WriteCertDataResult_btnLog_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_WriteCertDataResult_btnLog_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_WriteCertDataResult_btnLog_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_WriteCertDataResult_chkContinue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_WriteCertDataResult_chkContinue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_WriteCertDataResult_chkContinue_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_WriteCertDataResult_chkContinue_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_WriteCertDataResult_ctmShowLog() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_WriteCertDataResult_ctmShowLog", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_WriteCertDataResult_lblDeviceList_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_WriteCertDataResult_lblDeviceList_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_WriteCertDataResult_lblListCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_GUI_WriteCertDataResult_lblListCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_IExecutableTaskErrorCodeAUTH_NONE() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_IExecutableTaskErrorCodeAUTH_NONE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_IExecutableTaskErrorCodeAUTH_SERVER() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_IExecutableTaskErrorCodeAUTH_SERVER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_IExecutableTaskErrorCodeLOG_FULL() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_IExecutableTaskErrorCodeLOG_FULL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_IExecutableTaskErrorCodeNOT_TARGET_AUTH() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_IExecutableTaskErrorCodeNOT_TARGET_AUTH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Info_Finish_Write_WithAbnormalEnd() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Info_Finish_Write_WithAbnormalEnd", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Info_Result_Reading() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Info_Result_Reading", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_btnCancel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_btnCancel_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_btnCancel_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_btnCancel_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_btnDetail_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_btnDetail_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_btnDetail_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_btnDetail_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_btnOK_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_btnOK_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_btnOK_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_btnOK_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_chkApplyForOtherMFP_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_chkApplyForOtherMFP_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_chkApplyForOtherMFP_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_chkApplyForOtherMFP_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_lblAdminPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_lblAdminPassword_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_lblDeviceAddr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_lblDeviceAddr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_lblGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_lblGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_lblIPAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_lblIPAddress", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_lblModel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_lblModel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_lblSysname() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_lblSysname", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_lblTopDescription() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_lblTopDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_txtPassword_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FAdminPassword_txtPassword_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FCommunicationSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FCommunicationSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FCommunicationSetting_btnCancel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FCommunicationSetting_btnCancel_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FCommunicationSetting_btnCancel_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FCommunicationSetting_btnCancel_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FCommunicationSetting_btnOK_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FCommunicationSetting_btnOK_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FCommunicationSetting_btnOK_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FCommunicationSetting_btnOK_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FCommunicationSetting_grpUserSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FCommunicationSetting_grpUserSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FCommunicationSetting_lblPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FCommunicationSetting_lblPassword_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FCommunicationSetting_lblUserDescription() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FCommunicationSetting_lblUserDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FCommunicationSetting_lblUserName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FCommunicationSetting_lblUserName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FCommunicationSetting_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FCommunicationSetting_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FCommunicationSetting_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FCommunicationSetting_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FCommunicationSetting_txtOpenApiPassword_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FCommunicationSetting_txtOpenApiPassword_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FCommunicationSetting_txtOpenApiUserName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FCommunicationSetting_txtOpenApiUserName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_Cancel_Button() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_Cancel_Button", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_Cancel_Button_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_Cancel_Button_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_grpCertType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_grpCertType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_OK_Button() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_OK_Button", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_OK_Button_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_OK_Button_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_rdoEntity() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_rdoEntity", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_rdoEntity_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_rdoEntity_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_rdoIntermediate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_rdoIntermediate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_rdoIntermediate_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_rdoIntermediate_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_rdoRoot() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_rdoRoot", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_rdoRoot_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_rdoRoot_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_rdoUntrusted() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_rdoUntrusted", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_rdoUntrusted_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FSelectCertType_rdoUntrusted_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_btnClose() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_btnClose", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_btnClose_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_btnClose_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_Cancel_Button() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_Cancel_Button", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_Cancel_Button_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_Cancel_Button_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_lblInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_lblInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_lblIssuer() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_lblIssuer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_lblPeriod() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_lblPeriod", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_lblSubject() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_lblSubject", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_OK_Button() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_OK_Button", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_OK_Button_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_OK_Button_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_txtIssuer_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_txtIssuer_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_txtPeriod_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_txtPeriod_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_txtSubject_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Library_CommonForm_FShowCertInfoDetail_txtSubject_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Status_Writing() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_Status_Writing", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_WizardTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkRootCertificateSetting_WizardTitle", resourceCulture)
            End Get
        End Property
        ''' <summary>Read by 003's administrator-password dialog, which this plug-in compiles.</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonButtonCancelToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonButtonCancelToolTip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
