Option Strict On
Option Explicit On

Namespace My.Resources

    Friend Module Resources


        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Address_UserControl_UCtlSelectDial_MenuItem_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Address_UserControl_UCtlSele" & _
                        "ctDial_MenuItem_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Address_UserControl_UCtlSelectDial_MenuItem_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Address_UserControl_UCtlSele" & _
                        "ctDial_MenuItem_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Address_UserControl_UCtlSelectGroup_MenuItem_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Address_UserControl_UCtlSele" & _
                        "ctGroup_MenuItem_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Address_UserControl_UCtlSelectGroup_MenuItem_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Address_UserControl_UCtlSele" & _
                        "ctGroup_MenuItem_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Address_UserControl_UCtlSelectGroup_MenuItem_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Address_UserControl_UCtlSele" & _
                        "ctGroup_MenuItem_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Address_UserControl_UCtlSelectGroup_MenuItem_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Address_UserControl_UCtlSele" & _
                        "ctGroup_MenuItem_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Auth_Template_FList() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Auth_Template_" & _
                        "FList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Auth_Template_FList_lblExplain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Auth_Template_" & _
                        "FList_lblExplain", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Auth_Template_FList_Panel1_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Auth_Template_" & _
                        "FList_Panel1_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Auth_Template_FList_Panel1_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Auth_Template_" & _
                        "FList_Panel1_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Auth_Template_FList_Panel1_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Auth_Template_" & _
                        "FList_Panel1_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Auth_Template_FList_Panel1_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Auth_Template_" & _
                        "FList_Panel1_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Auth_Template_FList_Panel1_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Auth_Template_" & _
                        "FList_Panel1_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Auth_Template_FList_Panel1_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_Auth_Template_" & _
                        "FList_Panel1_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditActiveDirectory() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tActiveDirectory", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditActiveDirectory_pnlButtons_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tActiveDirectory_pnlButtons_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditActiveDirectory_pnlButtons_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tActiveDirectory_pnlButtons_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditActiveDirectory_pnlButtons_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tActiveDirectory_pnlButtons_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditActiveDirectory_pnlButtons_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tActiveDirectory_pnlButtons_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditActiveDirectory_pnlButtons_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tActiveDirectory_pnlButtons_lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditActiveDirectory_pnlButtons_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tActiveDirectory_pnlButtons_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditActiveDirectory_pnlButtons_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tActiveDirectory_pnlButtons_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditActiveDirectory_pnlMain_grpInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tActiveDirectory_pnlMain_grpInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditActiveDirectory_pnlMain_grpInfo_lblDomain_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tActiveDirectory_pnlMain_grpInfo_lblDomain_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditActiveDirectory_pnlMain_grpInfo_txtDomain_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tActiveDirectory_pnlMain_grpInfo_txtDomain_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditActiveDirectory_pnlMain_lblMailNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tActiveDirectory_pnlMain_lblMailNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditActiveDirectory_pnlMain_lblNumber() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tActiveDirectory_pnlMain_lblNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditActiveDirectory_pnlMain_lblServerName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tActiveDirectory_pnlMain_lblServerName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditActiveDirectory_pnlMain_txtServerName_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tActiveDirectory_pnlMain_txtServerName_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlButtons_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlButtons_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlButtons_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlButtons_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlButtons_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlButtons_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlButtons_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlButtons_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlButtons_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlButtons_lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlButtons_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlButtons_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlButtons_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlButtons_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_grpInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlMain_grpInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_grpInfo_chkSslOn_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlMain_grpInfo_chkSslOn_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_grpInfo_chkSslOn_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlMain_grpInfo_chkSslOn_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_grpInfo_lblAuthMethod_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlMain_grpInfo_lblAuthMethod_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_grpInfo_lblHost_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlMain_grpInfo_lblHost_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_grpInfo_lblPortNumber_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlMain_grpInfo_lblPortNumber_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_grpInfo_lblSearchAttribute_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlMain_grpInfo_lblSearchAttribute_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_grpInfo_lblSearchBase_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlMain_grpInfo_lblSearchBase_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_grpInfo_lblSslPortNumber_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlMain_grpInfo_lblSslPortNumber_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_grpInfo_lblTimeOut_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlMain_grpInfo_lblTimeOut_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_grpInfo_txtHost_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlMain_grpInfo_txtHost_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_grpInfo_txtPortNumber_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlMain_grpInfo_txtPortNumber_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_grpInfo_txtSearchAttribute_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlMain_grpInfo_txtSearchAttribute_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_grpInfo_txtSearchBase_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlMain_grpInfo_txtSearchBase_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_grpInfo_txtSslPortNumber_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlMain_grpInfo_txtSslPortNumber_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_grpInfo_txtTimeOut_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlMain_grpInfo_txtTimeOut_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_lblMailNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlMain_lblMailNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_lblNumber() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlMain_lblNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_lblServerName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlMain_lblServerName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_txtServerName_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tLDAP_pnlMain_txtServerName_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditNDS() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tNDS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditNDS_pnlButtons_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tNDS_pnlButtons_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditNDS_pnlButtons_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tNDS_pnlButtons_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditNDS_pnlButtons_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tNDS_pnlButtons_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditNDS_pnlButtons_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tNDS_pnlButtons_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditNDS_pnlButtons_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tNDS_pnlButtons_lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEditNDS_pnlButtons_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_Setting_Authentication_AuthServer_FEdi" & _
                        "tNDS_pnlButtons_lnkHelp", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
