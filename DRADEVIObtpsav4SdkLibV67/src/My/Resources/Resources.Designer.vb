Namespace My.Resources
    
    '''<summary>
    '''  強い型指定のリソース クラスです。文字列の検索などを行います。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DRADEVIO.bt.psa.v4.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  このリソース クラスを使用して、すべての検索リソースに対し、
        '''  現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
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
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_btnCancel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_btnCancel_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_btnCancel_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_btnCancel_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_btnOK_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_btnOK_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_btnOK_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_btnOK_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_chkSave_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_chkSave_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_chkSave_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_chkSave_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_lblAdminPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_lblAdminPassword_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_lblAdminPasswordConf_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_lblAdminPasswordConf_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_lblDescription() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_lblDescription", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_lblDeviceAddr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_lblDeviceAddr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_lblGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_lblGroup", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_lblModel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_lblModel", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_lblRegistName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_lblRegistName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_lblSysname() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_lblSysname", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_lnkHelp", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_txtPassword_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_txtPassword_No_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_txtPasswordConfirm_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_AdminPasswordInputView_txtPasswordConfirm_No_T" & _
                        "oolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommonProgress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommonProgress", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommonProgress_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommonProgress_btnCancel", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommonProgress_lblDescription() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommonProgress_lblDescription", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_btnCancel", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_btnOK", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_btnOK_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_chkSavePassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_chkSavePassword_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_chkSavePassword_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_chkSavePassword_Acs_Tool" & _
                        "Tip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_grpUserSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_grpUserSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_lblDeviceAddr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_lblDeviceAddr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_lblGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_lblGroup", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_lblModel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_lblModel", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_lblPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_lblPassword_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_lblPasswordConfirm_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_lblPasswordConfirm_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_lblRegistName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_lblRegistName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_lblUserDescription() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_lblUserDescription", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_lblUserName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_lblUserName_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_lnkHelp", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_txtOpenApiPassword_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_txtOpenApiPassword_ToolT" & _
                        "ip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_txtOpenApiPasswordConfirm_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_txtOpenApiPasswordConfirm" & _
                        "_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_txtOpenApiUserName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FCommunicationSetting_txtOpenApiUserName_ToolT" & _
                        "ip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLNone_btnCancel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLNone_btnCancel_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLNone_btnCancel_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLNone_btnCancel_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLNone_btnOK_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLNone_btnOK_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLNone_btnOK_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLNone_btnOK_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLNone_lblDeviceAddr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLNone_lblDeviceAddr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLNone_lblGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLNone_lblGroup", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLNone_lblModel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLNone_lblModel", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLNone_lblRegistName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLNone_lblRegistName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLWarning() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLWarning", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLWarning_btnNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLWarning_btnNo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLWarning_btnNo_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLWarning_btnNo_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLWarning_btnYes() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLWarning_btnYes", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLWarning_btnYes_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLWarning_btnYes_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLWarning_lblDeviceAddr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLWarning_lblDeviceAddr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLWarning_lblIssuerName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLWarning_lblIssuerName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLWarning_lblModel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLWarning_lblModel", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLWarning_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLWarning_lblName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLWarning_lblPeriod() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLWarning_lblPeriod", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLWarning_lblRegistName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLWarning_lblRegistName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLWarning_lblWarning() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Gui_FSSLWarning_lblWarning", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_Abbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_Abbr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_AbbrSmime() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_AbbrSmime", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_AdminpasswordNotMatch() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_AdminpasswordNotMatch", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_AppReqGetOpenapiAppIcon() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_AppReqGetOpenapiAppIcon", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_ChangeBoxTypeToPrivate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_ChangeBoxTypeToPrivate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_ChangeBoxTypeToPrivate_Group() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_ChangeBoxTypeToPrivate_Group", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_ChangeBoxTypeToPublic() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_ChangeBoxTypeToPublic", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_ChangeUserBoxOwnerGroupMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_ChangeUserBoxOwnerGroupMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_ChangeUserBoxOwnerMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_ChangeUserBoxOwnerMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_ClearAuthCounterMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_ClearAuthCounterMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_ClearTrackCounter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_ClearTrackCounter", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_ClearTrackCounterMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_ClearTrackCounterMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_ClearUserCounter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_ClearUserCounter", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_Common_Complete_Error() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_Common_Complete_Error", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_Common_Complete_Success() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_Common_Complete_Success", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_Common_Function_AuthRestore() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_Common_Function_AuthRestore", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_Common_Function_BulkCopy() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_Common_Function_BulkCopy", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_Common_Function_ChangeAuthMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_Common_Function_ChangeAuthMode", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_Common_Function_ChangeCounter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_Common_Function_ChangeCounter", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_Common_Function_SuperRestore() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_Common_Function_SuperRestore", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_Confirm_NotSSL() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_Confirm_NotSSL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_ConflictData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_ConflictData", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_Connect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_Connect", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_ConnectError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_ConnectError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_CreatePrivateBox() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_CreatePrivateBox", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_CreatePublicBox() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_CreatePublicBox", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_CreateUserBoxMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_CreateUserBoxMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_CreateUserBoxPublicMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_CreateUserBoxPublicMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_CreateUserBoxStatusMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_CreateUserBoxStatusMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_Delete_SMIME() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_Delete_SMIME", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteAbbr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteAbbrAll() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteAbbrAll", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteAbbrMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteAbbrMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteAbbrStatusMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteAbbrStatusMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteGroupAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteGroupAbbr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteGroupAbbrAll() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteGroupAbbrAll", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteGroupAbbrMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteGroupAbbrMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteGroupAbbrStatusMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteGroupAbbrStatusMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteOpenapiAppIcon_App() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteOpenapiAppIcon_App", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteOpenapiAppIcon_Group() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteOpenapiAppIcon_Group", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeletePackageData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeletePackageData", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeletePanelTopMenuList() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeletePanelTopMenuList", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteProgramKey() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteProgramKey", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteProgramKeyAll() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteProgramKeyAll", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteProgramKeyMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteProgramKeyMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteProgramKeyStatusMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteProgramKeyStatusMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteSMimeMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteSMimeMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteSMimeStatusMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteSMimeStatusMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteTrack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteTrack", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteTrackAll() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteTrackAll", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteTrackMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteTrackMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteTrackStatusMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteTrackStatusMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteUser() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteUser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteUserAll() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteUserAll", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteUserAuthData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteUserAuthData", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteUserAuthDataMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteUserAuthDataMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteUserAuthDataStatusMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteUserAuthDataStatusMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteUserAuthSettingMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteUserAuthSettingMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteUserStatusMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DeleteUserStatusMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_DisConnect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_DisConnect", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_EnterDeviceLock() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_EnterDeviceLock", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_ERROR_LOG_FULL() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_ERROR_LOG_FULL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_ErrorOpenApiUserOrPassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_ErrorOpenApiUserOrPassword", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_ExitDeviceLock() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_ExitDeviceLock", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_Get_Abbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_Get_Abbr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_Get_GroupAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_Get_GroupAbbr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_Get_ProgramKey() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_Get_ProgramKey", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_Get_SMIME() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_Get_SMIME", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetAbbrConfiguration() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetAbbrConfiguration", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetAbbrPhoto() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetAbbrPhoto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetAdminPermanentSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetAdminPermanentSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetAlertSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetAlertSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetAuditLogStatus() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetAuditLogStatus", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetAuthCapability() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetAuthCapability", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetAuthDeviceSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetAuthDeviceSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetAuthPermanentSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetAuthPermanentSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetBoxConfiguration() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetBoxConfiguration", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetBoxPermanentSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetBoxPermanentSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetConfigFile() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetConfigFile", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetConsumableList() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetConsumableList", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetControllerInf() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetControllerInf", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetCopyConfiguration() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetCopyConfiguration", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetCounterSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetCounterSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetCounterSize() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetCounterSize", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetCounterTotal() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetCounterTotal", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetDateTimeSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetDateTimeSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetDefaultFaxJob() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetDefaultFaxJob", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetDefaultScanJob() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetDefaultScanJob", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetDefaultSend() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetDefaultSend", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetDeviceGeneral() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetDeviceGeneral", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetDevicePartsStatus() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetDevicePartsStatus", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetDeviceStatus() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetDeviceStatus", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetDevSSLCertificate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetDevSSLCertificate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetFaxSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetFaxSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetFileInfStamp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetFileInfStamp", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetHeaderFooterInf() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetHeaderFooterInf", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetInterfaceSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetInterfaceSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetISOpenApiVersion() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetISOpenApiVersion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetLastOpenApiError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetLastOpenApiError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetLastOpenApiErrorWithErrorCode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetLastOpenApiErrorWithErrorCode", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetLoadingOption() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetLoadingOption", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetNetworkSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetNetworkSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetOpenapiAppIcon_Group() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetOpenapiAppIcon_Group", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetOpenapiApplicationEntryList() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetOpenapiApplicationEntryList", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetOpenapiAppSetting_App() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetOpenapiAppSetting_App", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetOpenapiAppSetting_Group() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetOpenapiAppSetting_Group", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetOpenApiErrorWithErrorDetails() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetOpenApiErrorWithErrorDetails", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetOperationLevelSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetOperationLevelSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetPanelSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetPanelSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetPanelTopMenu() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetPanelTopMenu", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetPowerSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetPowerSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetProgramKeyConfiguration() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetProgramKeyConfiguration", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetProgramKeySmime() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetProgramKeySmime", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetProgramPageName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetProgramPageName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetPublicUserAuthSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetPublicUserAuthSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetReferLicenceSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetReferLicenceSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetScanSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetScanSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetSecuritySetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetSecuritySetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetSecuritySettingKM() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetSecuritySettingKM", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetStorageSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetStorageSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetSupportFunction() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetSupportFunction", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetSystemSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetSystemSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetTrackCounter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetTrackCounter", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetTrackSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetTrackSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetTsiSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetTsiSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetUserAuthData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetUserAuthData", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetUserAuthSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetUserAuthSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetUserBoxList() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetUserBoxList", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetUserCounter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetUserCounter", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetWeeklyTimerSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetWeeklyTimerSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetWorkingDaySetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetWorkingDaySetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetWsdlInf() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GetWsdlInf", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_GroupAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_GroupAbbr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_HEADER_PROCESS() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_HEADER_PROCESS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_HEADER_USER() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_HEADER_USER", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_LastSdkErrorCode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_LastSdkErrorCode", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_Log_failure() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_Log_failure", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_Log_Success() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_Log_Success", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_Login() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_Login", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_Logout() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_Logout", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_Photo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_Photo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_ProgramKey() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_ProgramKey", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_ProgramKeySmime() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_ProgramKeySmime", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_PublicBox_Fulled() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_PublicBox_Fulled", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_Regist_SMIME() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_Regist_SMIME", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_RegistAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_RegistAbbr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_RegistGroupAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_RegistGroupAbbr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_RegistProgramKey() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_RegistProgramKey", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_RegistPublicUserSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_RegistPublicUserSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_RegistTrackSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_RegistTrackSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_RegistUserAuthSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_RegistUserAuthSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_RegistUserAuthSettingMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_RegistUserAuthSettingMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetAbbrMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetAbbrMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetAbbrStatusMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetAbbrStatusMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetAuthPermanentSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetAuthPermanentSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetGroupAbbrMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetGroupAbbrMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetGroupAbbrStatusMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetGroupAbbrStatusMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetPackageData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetPackageData", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetPackageDataResult() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetPackageDataResult", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetPackageDataStartWrite() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetPackageDataStartWrite", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetPhotoDataMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetPhotoDataMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetPhotoDataStatusMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetPhotoDataStatusMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetProgramKeyMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetProgramKeyMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetProgramKeyStatusMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetProgramKeyStatusMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetProgramPageNameMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetProgramPageNameMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetScanSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetScanSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetSMimeMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetSMimeMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetSMimeStatusMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetSMimeStatusMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetTrackCounter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetTrackCounter", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetTrackSettingAppendMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetTrackSettingAppendMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetTrackSettingUpdateMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetTrackSettingUpdateMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetTrackStatusMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetTrackStatusMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetUserAuthData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetUserAuthData", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetUserAuthDataMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetUserAuthDataMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetUserAuthDataStatusMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetUserAuthDataStatusMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetUserCounter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetUserCounter", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetUserStatusMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_SetUserStatusMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_TrackSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_TrackSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_UserAuthData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_UserAuthData", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_UserBox() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_UserBox", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_UserSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_UserSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WARNING_LOG_NEARFULL() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WARNING_LOG_NEARFULL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteAbbrPhoto() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteAbbrPhoto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteAdminPermanentSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteAdminPermanentSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteAlertSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteAlertSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteAndroidPanelPermanentSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteAndroidPanelPermanentSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteAuthDeviceSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteAuthDeviceSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteBoxPermanentSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteBoxPermanentSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteDateTimeSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteDateTimeSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteDeviceGeneralSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteDeviceGeneralSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteFaxSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteFaxSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkAppleTalk() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkAppleTalk", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkBonjour() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkBonjour", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkFiltering() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkFiltering", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkFtpClient() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkFtpClient", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkFtpd() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkFtpd", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkHttp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkHttp", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkIpp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkIpp", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkLdap() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkLdap", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkLpr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkLpr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkMailReceive() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkMailReceive", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkMailReceiveSmtp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkMailReceiveSmtp", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkMailSend() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkMailSend", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkNetWare() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkNetWare", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkNtp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkNtp", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkOpenApi() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkOpenApi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkRawPort() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkRawPort", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkSingleSignOnService() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkSingleSignOnService", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkSlp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkSlp", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkSmime() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkSmime", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkSnmpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkSnmpSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkSsl() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkSsl", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkTcpipGeneral() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkTcpipGeneral", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkTcpSocket() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkTcpSocket", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkWebDav() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkWebDav", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkWebService() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkWebService", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkWindowsNetwork() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteNetworkWindowsNetwork", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteOpenapiAppGroupList() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteOpenapiAppGroupList", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteOpenapiAppIcon_App() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteOpenapiAppIcon_App", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteOpenapiAppIcon_Group() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteOpenapiAppIcon_Group", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteOpenapiAppList() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteOpenapiAppList", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteOperationLevelSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteOperationLevelSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WritePanelSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WritePanelSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WritePanelTopMenuList() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WritePanelTopMenuList", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WritePowerSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WritePowerSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteProgramPageName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteProgramPageName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteReferLicenceSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteReferLicenceSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteScanSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteScanSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteSystemSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteSystemSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteTsiSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteTsiSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteTsiSettingMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteTsiSettingMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteWeeklyTimerSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteWeeklyTimerSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteWorkingDaySetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_SdkLibV67_Message_WriteWorkingDaySetting", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
