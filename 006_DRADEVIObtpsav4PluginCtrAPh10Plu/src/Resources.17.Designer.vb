Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Friend Module Resources


        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_14_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_14_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_15() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_15", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_15_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_15_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_7() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_8() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_9() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnCancel_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnCancel_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnCancel_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnCancel" & _
                        "_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnLoad_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnLoad_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnLoad_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnLoad_AcsD" & _
                        "_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnWrite_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnWrite_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnWrite_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnWrite_AcsD" & _
                        "_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_pnlButton_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_pnlButton_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_pnlButton_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_pnlButton_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_pnlMain_pnlLeft_lblSelectFunction_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_pnlMain_pnlLeft_lblSele" & _
                        "ctFunction_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_pnlMain_pnlLeft_lblSelectFunction_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FDeviceView_pnlMain_pnlLeft_lblSele" & _
                        "ctFunction_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnCancel_ToolT" & _
                        "ip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassword", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassword_Ac" & _
                        "s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassword_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassword_Ac" & _
                        "s_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassword_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassword_To" & _
                        "olTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPasswordConfirm_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPasswordCo" & _
                        "nfirm_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPasswordConfirm_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPasswordCo" & _
                        "nfirm_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lnkHelp_ToolTi" & _
                        "p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_PasswordError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_PasswordError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_txtPassword_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_txtPassword_T" & _
                        "oolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_txtPasswordConfirm_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_txtPasswordCo" & _
                        "nfirm_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_btnLoad_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_btnLoad_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_btnLoad_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_btnLoad_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblGroup_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblGroupLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblGroupLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblGroupLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblGroupLabel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblMfpAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblMfpAddress", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblMfpAddress_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblMfpAddress_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblMfpAddressLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblMfpAddressLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblMfpAddressLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblMfpAddressLabel_Tool" & _
                        "Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblRegistname() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblRegistname", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblRegistname_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblRegistname_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblRegistnameLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblRegistnameLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblRegistnameLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblRegistnameLabel_ToolT" & _
                        "ip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadConfirm_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_btnCancel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_btnCancel_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_btnCancel_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_btnCancel_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_btnLoad_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_btnLoad_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_btnLoad_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_btnLoad_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLastestAccessDate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLastest" & _
                        "AccessDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLastestAccessDate_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLastest" & _
                        "AccessDate_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLoadFunction() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLoadFu" & _
                        "nction", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLoadFunction_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLoadFu" & _
                        "nction_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLoadOption() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLoadOp" & _
                        "tion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLoadOption_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLoadOp" & _
                        "tion_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAddressSetting_No_chkAddress_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAddres" & _
                        "sSetting_No_chkAddress_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAddressSetting_No_chkAddress_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAddres" & _
                        "sSetting_No_chkAddress_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAddressSetting_No_lblAddressLastAccessDate_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAddres" & _
                        "sSetting_No_lblAddressLastAccessDate_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAddressSetting_No_lblAddressLastAccessDate_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAddres" & _
                        "sSetting_No_lblAddressLastAccessDate_No_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAddressSetting_No_rdoAddressLoadFromDevice_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAddres" & _
                        "sSetting_No_rdoAddressLoadFromDevice_Acs", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
