Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DRADEVIO.bt.psa.PluginFunction.BulkConfigFileSetting.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Abnormal_End() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Abnormal_End", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_BulkConfigFileSettingConnectDestinationDevicePanel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_BulkConfigFileSettingConnectDes" &
                        "tinationDevicePanel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_BulkConfigFileSettingTitleSelectConfigFilePanel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_BulkConfigFileSettingTitleSelect" &
                        "ConfigFilePanel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_BulkConfigFileSettingTitleSelectSourceDevicePanel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_BulkConfigFileSettingTitleSelect" &
                        "SourceDevicePanel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_BulkConfigFileSettingTitleStartConfirm() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_BulkConfigFileSettingTitleStartC" &
                        "onfirm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_BulkConfigFileSettingTitleWriteConfigDataResult() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_BulkConfigFileSettingTitleWriteC" &
                        "onfigDataResult", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Button_Complete() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Button_Complete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Button_Complete_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Button_Complete_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Button_Start() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Button_Start", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Button_Start_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Button_Start_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ColIssuer() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ColIssuer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ColStatus() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ColStatus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ColSubject() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ColSubject", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Column_Add() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Column_Add", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Column_AddressFunction() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Column_AddressFunction", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Column_AuthenticationFunction() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Column_AuthenticationFunction", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Column_Delete() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Column_Delete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Column_GroupName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Column_GroupName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Column_HostAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Column_HostAddress", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Column_ModelName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Column_ModelName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Column_RegisterName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Column_RegisterName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Column_SelectStatus() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Column_SelectStatus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Column_SysName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Column_SysName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonButtonBack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonButtonBack", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonButtonBackToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonButtonBackToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonButtonCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonButtonCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonButtonCancelToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonButtonCancelToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonButtonNext() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonButtonNext", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonButtonNextToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonButtonNextToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonCompleteError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonCompleteError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonCompleteSuccess() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonCompleteSuccess", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonConfirmConnectError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonConfirmConnectError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonErrorNoLastAccessData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonErrorNoLastAccessData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonWizardAbortWarning() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonWizardAbortWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConfigFileError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConfigFileError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstDateLimit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstDateLimit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstFailureLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstFailureLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_AUTHMODE_ERROR() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_AUTHMODE_ERROR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_AUTHMODE_NONE() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_AUTHMODE_NONE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_AUTHMODE_TRACKACCOUNT() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_AUTHMODE_TRACKACCOUNT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_AUTHMODE_TRACKPASSWORDONLY() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_AUTHMODE_TRACKPASSWOR" &
                        "DONLY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_AUTHMODE_USERANDTRACK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_AUTHMODE_USERANDTRACK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_AUTHMODE_USERONLY() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_AUTHMODE_USERONLY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_DEFAULT() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_DEFAULT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_DEFAULT_NAME() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_DEFAULT_NAME", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_ENABLE() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_ENABLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_NOTPERMISSION() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_NOTPERMISSION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_NOTSUPPORT() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_NOTSUPPORT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_PERMISSION_NO() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_PERMISSION_NO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_PERMISSION_YES() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_PERMISSION_YES", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_SELECT_AUTOIP() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_SELECT_AUTOIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_SELECT_OFF() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_SELECT_OFF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_SELECT_ON() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_SELECT_ON", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_SELECT_REGISTERD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_SELECT_REGISTERD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_SHOWLIST_OFF() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_SHOWLIST_OFF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_SHOWLIST_ON() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_SHOWLIST_ON", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_SSL_OFF() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_SSL_OFF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_SSL_ON() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_SSL_ON", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_UPDATE() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_UPDATE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_WEEKLYTIMER_NOTLIMIT() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstLABEL_WEEKLYTIMER_NOTLIMIT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstMessageBoxTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstMessageBoxTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstRegistCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstRegistCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstSuccessLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstSuccessLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstWaiting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ConstWaiting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Count_Device() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Count_Device", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_EditStatus_APPEND() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_EditStatus_APPEND", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_EditStatus_DELETE() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_EditStatus_DELETE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_EditStatus_ERROR() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_EditStatus_ERROR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_EditStatus_MODIFY() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_EditStatus_MODIFY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_EditStatus_NO_EDIT() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_EditStatus_NO_EDIT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ErrorCertFile() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ErrorCertFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ErrorCertSize() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_ErrorCertSize", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Filterpsa() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Filterpsa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_ConnectSourceDevicePanel_lblDeviceList_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_ConnectSourceDevicePanel_l" &
                        "blDeviceList_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_ConnectSourceDevicePanel_lblListCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_ConnectSourceDevicePanel_l" &
                        "blListCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_FWizardMain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_FWizardMain", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_FWizardMain_btnBack_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_FWizardMain_btnBack_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_FWizardMain_btnBack_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_FWizardMain_btnBack_Acs_Too" &
                        "lTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_FWizardMain_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_FWizardMain_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_FWizardMain_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_FWizardMain_btnCancel_ToolTi" &
                        "p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_FWizardMain_btnNext_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_FWizardMain_btnNext_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_FWizardMain_btnNext_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_FWizardMain_btnNext_Acs_Too" &
                        "lTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_FWizardMain_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_FWizardMain_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_FWizardMain_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_FWizardMain_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectConfigFilePanel_btnSelect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectConfigFilePanel_btnSel" &
                        "ect_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectConfigFilePanel_btnSelect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectConfigFilePanel_btnSel" &
                        "ect_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectConfigFilePanel_lblConfigFileName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectConfigFilePanel_lblCon" &
                        "figFileName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectDestinationDevicePanel_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectDestinationDevicePanel" &
                        "_btnDelete_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectDestinationDevicePanel_btnDetail_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectDestinationDevicePanel" &
                        "_btnDetail_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectDestinationDevicePanel_btnSelect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectDestinationDevicePanel" &
                        "_btnSelect_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectDestinationDevicePanel_ctmSearch() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectDestinationDevicePanel" &
                        "_ctmSearch", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectDestinationDevicePanel_ctmSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectDestinationDevicePanel" &
                        "_ctmSelect", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectDestinationDevicePanel_ctmUnselect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectDestinationDevicePanel" &
                        "_ctmUnselect", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectDestinationDevicePanel_lblListCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectDestinationDevicePanel" &
                        "_lblListCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectSourceDevicePanel_btnChangePassword_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectSourceDevicePanel_btn" &
                        "ChangePassword_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectSourceDevicePanel_btnChangePassword_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectSourceDevicePanel_btn" &
                        "ChangePassword_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectSourceDevicePanel_btnSelect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectSourceDevicePanel_btnS" &
                        "elect_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectSourceDevicePanel_btnSelect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectSourceDevicePanel_btnS" &
                        "elect_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectSourceDevicePanel_btnUnselect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectSourceDevicePanel_btnU" &
                        "nselect_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectSourceDevicePanel_btnUnselect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectSourceDevicePanel_btnU" &
                        "nselect_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectSourceDevicePanel_lblDeviceList_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_SelectSourceDevicePanel_lblD" &
                        "eviceList_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_StartConfirm_lblDeviceList_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_StartConfirm_lblDeviceList_A" &
                        "cs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_WriteConfigDataResult_btnLog_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_WriteConfigDataResult_btnLog_" &
                        "Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_WriteConfigDataResult_btnLog_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_WriteConfigDataResult_btnLog_" &
                        "Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_WriteConfigDataResult_chkContinue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_WriteConfigDataResult_chkCon" &
                        "tinue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_WriteConfigDataResult_chkContinue_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_WriteConfigDataResult_chkCon" &
                        "tinue_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_WriteConfigDataResult_ctmShowLog() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_WriteConfigDataResult_ctmShow" &
                        "Log", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_WriteConfigDataResult_lblDeviceList_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_WriteConfigDataResult_lblDev" &
                        "iceList_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_WriteConfigDataResult_lblListCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_GUI_WriteConfigDataResult_lblLis" &
                        "tCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_IExecutableTaskErrorCodeAUTH_NONE() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_IExecutableTaskErrorCodeAUTH_NON" &
                        "E", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_IExecutableTaskErrorCodeAUTH_SERVER() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_IExecutableTaskErrorCodeAUTH_SER" &
                        "VER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_IExecutableTaskErrorCodeLOG_FULL() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_IExecutableTaskErrorCodeLOG_FULL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_IExecutableTaskErrorCodeNOT_TARGET_AUTH() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_IExecutableTaskErrorCodeNOT_TARG" &
                        "ET_AUTH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Info_Finish_Write_WithAbnormalEnd() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Info_Finish_Write_WithAbnormalEn" &
                        "d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Info_Result_Reading() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Info_Result_Reading", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPasswor" &
                        "d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPassword_btnCancel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPasswor" &
                        "d_btnCancel_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPassword_btnCancel_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPasswor" &
                        "d_btnCancel_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPassword_btnDetail_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPasswor" &
                        "d_btnDetail_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPassword_btnDetail_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPasswor" &
                        "d_btnDetail_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPassword_btnOK_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPasswor" &
                        "d_btnOK_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPassword_btnOK_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPasswor" &
                        "d_btnOK_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPassword_chkApplyForOtherMFP_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPasswor" &
                        "d_chkApplyForOtherMFP_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPassword_chkApplyForOtherMFP_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPasswor" &
                        "d_chkApplyForOtherMFP_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPassword_lblAdminPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPasswor" &
                        "d_lblAdminPassword_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPassword_lblDeviceAddr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPasswor" &
                        "d_lblDeviceAddr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPassword_lblGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPasswor" &
                        "d_lblGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPassword_lblIPAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPasswor" &
                        "d_lblIPAddress", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPassword_lblModel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPasswor" &
                        "d_lblModel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPassword_lblSysname() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPasswor" &
                        "d_lblSysname", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPassword_lblTopDescription() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPasswor" &
                        "d_lblTopDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPassword_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPasswor" &
                        "d_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPassword_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPasswor" &
                        "d_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPassword_txtPassword_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FAdminPasswor" &
                        "d_txtPassword_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FCommunicationSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FCommunicatio" &
                        "nSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FCommunicationSetting_btnCancel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FCommunicatio" &
                        "nSetting_btnCancel_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FCommunicationSetting_btnCancel_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FCommunicatio" &
                        "nSetting_btnCancel_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FCommunicationSetting_btnOK_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FCommunicatio" &
                        "nSetting_btnOK_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FCommunicationSetting_btnOK_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FCommunicatio" &
                        "nSetting_btnOK_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FCommunicationSetting_grpUserSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FCommunicatio" &
                        "nSetting_grpUserSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FCommunicationSetting_lblPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FCommunicatio" &
                        "nSetting_lblPassword_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FCommunicationSetting_lblUserDescription() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FCommunicatio" &
                        "nSetting_lblUserDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FCommunicationSetting_lblUserName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FCommunicatio" &
                        "nSetting_lblUserName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FCommunicationSetting_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FCommunicatio" &
                        "nSetting_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FCommunicationSetting_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FCommunicatio" &
                        "nSetting_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FCommunicationSetting_txtOpenApiPassword_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FCommunicatio" &
                        "nSetting_txtOpenApiPassword_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FCommunicationSetting_txtOpenApiUserName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FCommunicatio" &
                        "nSetting_txtOpenApiUserName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FInputPass() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FInputPass", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FInputPass_Cancel_Button() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FInputPass_Ca" &
                        "ncel_Button", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FInputPass_Cancel_Button_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FInputPass_Ca" &
                        "ncel_Button_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FInputPass_lblPassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FInputPass_lb" &
                        "lPassword", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FInputPass_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FInputPass_lb" &
                        "lTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FInputPass_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FInputPass_ln" &
                        "kHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FInputPass_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FInputPass_ln" &
                        "kHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FInputPass_OK_Button() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FInputPass_OK" &
                        "_Button", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FInputPass_OK_Button_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FInputPass_OK" &
                        "_Button_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FInputPass_txtPassword_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Library_CommonForm_FInputPass_tx" &
                        "tPassword_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Status_Writing() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_Status_Writing", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_WizardTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_WizardTitle", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
