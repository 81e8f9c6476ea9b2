Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DRADEVIO.bt.psa.v4.Library.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  すべてについて、現在のスレッドの CurrentUICulture プロパティをオーバーライドします
        '''  現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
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

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FBioGroupNumber() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FBioGroupNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FBioGroupNumber_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FBioGroupNumber_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FBioGroupNumber_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FBioGroupNumber_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FBioGroupNumber_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FBioGroupNumber_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FBioGroupNumber_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FBioGroupNumber_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FBioGroupNumber_lblBioGroupNumber_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FBioGroupNumber_lblBioGroupNumber_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FBioGroupNumber_lblGroupNumber_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FBioGroupNumber_lblGroupNumber_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FBioGroupNumber_lblUnitNumber() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FBioGroupNumber_lblUnitNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FBioGroupNumber_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FBioGroupNumber_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FBioGroupNumber_txtBioGroupNumber_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FBioGroupNumber_txtBioGroupNumber_Tool" & _
                        "Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FInputCryptoKey() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FInputCryptoKey", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FInputCryptoKey_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FInputCryptoKey_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FInputCryptoKey_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FInputCryptoKey_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FInputCryptoKey_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FInputCryptoKey_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FInputCryptoKey_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FInputCryptoKey_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FInputCryptoKey_lblPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FInputCryptoKey_lblPassword_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FInputCryptoKey_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FInputCryptoKey_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FInputCryptoKey_txtPassword_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FInputCryptoKey_txtPassword_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FSetCryptoKey() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FSetCryptoKey", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FSetCryptoKey_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FSetCryptoKey_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FSetCryptoKey_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FSetCryptoKey_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FSetCryptoKey_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FSetCryptoKey_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FSetCryptoKey_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FSetCryptoKey_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FSetCryptoKey_lblPassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FSetCryptoKey_lblPassword", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FSetCryptoKey_lblPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FSetCryptoKey_lblPassword_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FSetCryptoKey_lblPassword_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FSetCryptoKey_lblPassword_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FSetCryptoKey_lblPasswordConfirm_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FSetCryptoKey_lblPasswordConfirm_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FSetCryptoKey_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FSetCryptoKey_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FSetCryptoKey_txtPassword_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FSetCryptoKey_txtPassword_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FSetCryptoKey_txtPasswordConfirm_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FSetCryptoKey_txtPasswordConfirm_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FWizardMain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FWizardMain", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FWizardMain_btnBack_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FWizardMain_btnBack_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FWizardMain_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FWizardMain_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FWizardMain_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FWizardMain_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FWizardMain_btnRead_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FWizardMain_btnRead_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FWizardMain_btnRead_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FWizardMain_btnRead_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FWizardMain_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_FWizardMain_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_Message_Duplicated() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_Message_Duplicated", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_Message_ErrorInput() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_Message_ErrorInput", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_Message_InvalidityCard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_Message_InvalidityCard", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_Message_ListTitle41() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_Message_ListTitle41", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_Message_ListTitle42() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_Message_ListTitle42", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_Message_ListTitle43() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_Message_ListTitle43", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_Message_Neccesary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_Message_Neccesary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_Message_Registered() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_Message_Registered", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_Message_SelectMark() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_Message_SelectMark", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_SelectRecordPanel_btnSelect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_SelectRecordPanel_btnSelect_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_SelectRecordPanel_btnSelect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_SelectRecordPanel_btnSelect_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_SelectRecordPanel_btnUnSelect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_SelectRecordPanel_btnUnSelect_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_SelectRecordPanel_btnUnSelect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_SelectRecordPanel_btnUnSelect_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_SelectRecordPanel_lblData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_SelectRecordPanel_lblData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_SelectRecordPanel_lblListCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_SelectRecordPanel_lblListCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_SelectRecordPanel_lblSelectCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_SelectRecordPanel_lblSelectCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_SelectRecordPanel_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_GUI_SelectRecordPanel_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_Message_BIN() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_Message_BIN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_Message_CompleteUpdate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_Message_CompleteUpdate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_Message_FileExport() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_Message_FileExport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_Message_FileFilter_ALL() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_Message_FileFilter_ALL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_Message_NoExistData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_Message_NoExistData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_Message_PassWordDisagreement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_Message_PassWordDisagreement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_Message_PasswordError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_Message_PasswordError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_RTUAFileLib_Message_TXT() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_RTUAFileLib_Message_TXT", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
