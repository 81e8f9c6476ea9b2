Option Strict On
Option Explicit On


Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_14_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_14_4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_15() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_15", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_15_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_15_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_5", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_6", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_7() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_7", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_8() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_8", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_9() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_MenuItem_1_9", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnCancel_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnCancel_AcsD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnCancel_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnCancel_" & _
                        "AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnLoad_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnLoad_AcsD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnLoad_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnLoad_Ac" & _
                        "sD_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnWrite_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnWrite_Ac" & _
                        "sD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnWrite_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_pnlButton_btnWrite_Ac" & _
                        "sD_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_pnlButton_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_pnlButton_lnkHelp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_pnlButton_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_pnlButton_lnkHelp_Too" & _
                        "lTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_pnlMain_pnlLeft_lblSelectFunction_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_pnlMain_pnlLeft_lblSe" & _
                        "lectFunction_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_pnlMain_pnlLeft_lblSelectFunction_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FDeviceView_pnlMain_pnlLeft_lblSe" & _
                        "lectFunction_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnCancel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnCancel_T" & _
                        "oolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnOK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_btnOK_Tool" & _
                        "Tip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPasswor" & _
                        "d", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPasswor" & _
                        "d_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassword_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPasswor" & _
                        "d_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassword_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPasswor" & _
                        "d_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPasswordConfirm_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPasswor" & _
                        "dConfirm_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPasswordConfirm_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPasswor" & _
                        "dConfirm_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lnkHelp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_lnkHelp_Too" & _
                        "lTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_PasswordError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_PasswordErr" & _
                        "or", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_txtPassword_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_txtPassword" & _
                        "_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_txtPasswordConfirm_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FileIO_FInputCryptoKey_txtPassword" & _
                        "Confirm_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_btnCancel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_btnLoad_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_btnLoad_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_btnLoad_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_btnLoad_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblGroup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblGroup_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblGroupLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblGroupLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblGroupLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblGroupLabel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblMfpAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblMfpAddress", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblMfpAddress_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblMfpAddress_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblMfpAddressLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblMfpAddressLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblMfpAddressLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblMfpAddressLabel_T" & _
                        "oolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblRegistname() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblRegistname", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblRegistname_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblRegistname_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblRegistnameLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblRegistnameLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblRegistnameLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblRegistnameLabel_T" & _
                        "oolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lnkHelp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadConfirm_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_btnCancel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_btnCancel_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_btnCancel_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_btnCancel_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_btnLoad_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_btnLoad_AcsD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_btnLoad_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_btnLoad_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLastestAccessDate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLas" & _
                        "testAccessDate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLastestAccessDate_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLas" & _
                        "testAccessDate_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLoadFunction() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLoa" & _
                        "dFunction", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLoadFunction_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLoa" & _
                        "dFunction_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLoadOption() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLoa" & _
                        "dOption", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLoadOption_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLoa" & _
                        "dOption_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAddressSetting_No_chkAddress_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAdd" & _
                        "ressSetting_No_chkAddress_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAddressSetting_No_chkAddress_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAdd" & _
                        "ressSetting_No_chkAddress_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAddressSetting_No_lblAddressLastAccessDate_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAdd" & _
                        "ressSetting_No_lblAddressLastAccessDate_No", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAddressSetting_No_lblAddressLastAccessDate_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAdd" & _
                        "ressSetting_No_lblAddressLastAccessDate_No_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  A string resource.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAddressSetting_No_rdoAddressLoadFromDevice_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAdd" & _
                        "ressSetting_No_rdoAddressLoadFromDevice_Acs", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
