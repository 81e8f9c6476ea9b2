Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapServerName_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_L"& _ 
                        "DAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapServerName_txtData_lblSuppleme"& _ 
                        "nt_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapSslOn_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_L"& _ 
                        "DAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapSslOn_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapSslOn_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_L"& _ 
                        "DAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapSslOn_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapSslOn_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_L"& _ 
                        "DAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapSslOn_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapSslOn_lblTitleName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_L"& _ 
                        "DAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapSslOn_lblTitleName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapSslOn_lblTitleName_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_L"& _ 
                        "DAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapSslOn_lblTitleName_Acs_ToolTip"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapSslOn_txtItem_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_L"& _ 
                        "DAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapSslOn_txtItem_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapSslOn_txtItem_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_L"& _ 
                        "DAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapSslOn_txtItem_lblSupplement_To"& _ 
                        "olTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapTimeOut_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_L"& _ 
                        "DAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapTimeOut_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapTimeOut_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_L"& _ 
                        "DAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapTimeOut_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapTimeOut_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_L"& _ 
                        "DAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapTimeOut_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapTimeOut_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_L"& _ 
                        "DAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapTimeOut_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapTimeOut_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_L"& _ 
                        "DAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapTimeOut_txtData_lblSupplement_"& _ 
                        "ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_L"& _ 
                        "DAP_MfpServerSetting_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_lblDetail_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_L"& _ 
                        "DAP_MfpServerSetting_pnlDetail_lblDetail_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_L"& _ 
                        "DAP_MfpServerSetting_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlMode_lblName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_L"& _ 
                        "DAP_MfpServerSetting_pnlMode_lblName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting1_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_L"& _ 
                        "DAP_MfpServerSetting1_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting1_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_L"& _ 
                        "DAP_MfpServerSetting1_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting1_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_L"& _ 
                        "DAP_MfpServerSetting1_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting1_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_L"& _ 
                        "DAP_MfpServerSetting1_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting1_pnlDetail_lblDetail_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_L"& _ 
                        "DAP_MfpServerSetting1_pnlDetail_lblDetail_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting1_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_L"& _ 
                        "DAP_MfpServerSetting1_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting1_pnlMode_lblName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_L"& _ 
                        "DAP_MfpServerSetting1_pnlMode_lblName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpAppleTalkSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpAppleTalkSetting_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpAppleTalkSetting_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpAppleTalkSetting_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpAppleTalkSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpAppleTalkSetting_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpAppleTalkSetting_pnlDetail_grpSetting_ctlAppleTalkEnable_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpAppleTalkSetting_pnlDetail_grpSetting_ctlAppleTalkEnable_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpAppleTalkSetting_pnlDetail_grpSetting_ctlAppleTalkEnable_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpAppleTalkSetting_pnlDetail_grpSetting_ctlAppleTalkEnable_chkData_Acs_ToolTip"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpAppleTalkSetting_pnlDetail_grpSetting_ctlAppleTalkEnable_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpAppleTalkSetting_pnlDetail_grpSetting_ctlAppleTalkEnable_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpAppleTalkSetting_pnlDetail_grpSetting_ctlAppleTalkPrinterName_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpAppleTalkSetting_pnlDetail_grpSetting_ctlAppleTalkPrinterName_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpAppleTalkSetting_pnlDetail_grpSetting_ctlAppleTalkPrinterName_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpAppleTalkSetting_pnlDetail_grpSetting_ctlAppleTalkPrinterName_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpAppleTalkSetting_pnlDetail_grpSetting_ctlAppleTalkPrinterName_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpAppleTalkSetting_pnlDetail_grpSetting_ctlAppleTalkPrinterName_lblTitle_Acs_To"& _ 
                        "olTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpAppleTalkSetting_pnlDetail_grpSetting_ctlAppleTalkPrinterName_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpAppleTalkSetting_pnlDetail_grpSetting_ctlAppleTalkPrinterName_txtData_lblSupp"& _ 
                        "lement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpAppleTalkSetting_pnlDetail_grpSetting_ctlAppleTalkPrinterName_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpAppleTalkSetting_pnlDetail_grpSetting_ctlAppleTalkPrinterName_txtData_lblSupp"& _ 
                        "lement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpAppleTalkSetting_pnlDetail_grpSetting_ctlAppleTalkZone_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpAppleTalkSetting_pnlDetail_grpSetting_ctlAppleTalkZone_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpAppleTalkSetting_pnlDetail_grpSetting_ctlAppleTalkZone_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpAppleTalkSetting_pnlDetail_grpSetting_ctlAppleTalkZone_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpAppleTalkSetting_pnlDetail_grpSetting_ctlAppleTalkZone_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpAppleTalkSetting_pnlDetail_grpSetting_ctlAppleTalkZone_lblTitle_Acs_ToolTip",  _ 
                        resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpAppleTalkSetting_pnlDetail_grpSetting_ctlAppleTalkZone_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpAppleTalkSetting_pnlDetail_grpSetting_ctlAppleTalkZone_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpAppleTalkSetting_pnlDetail_grpSetting_ctlAppleTalkZone_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpAppleTalkSetting_pnlDetail_grpSetting_ctlAppleTalkZone_txtData_lblSupplement_"& _ 
                        "ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpAppleTalkSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpAppleTalkSetting_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpAppleTalkSetting_pnlDetail_lblDetail_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpAppleTalkSetting_pnlDetail_lblDetail_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpAppleTalkSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpAppleTalkSetting_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpAppleTalkSetting_pnlMode_lblName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpAppleTalkSetting_pnlMode_lblName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpBonjourSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpBonjourSetting_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpBonjourSetting_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpBonjourSetting_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpBonjourSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpBonjourSetting_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpBonjourSetting_pnlDetail_grpSetting_ctlBonjourEnable_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpBonjourSetting_pnlDetail_grpSetting_ctlBonjourEnable_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpBonjourSetting_pnlDetail_grpSetting_ctlBonjourEnable_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpBonjourSetting_pnlDetail_grpSetting_ctlBonjourEnable_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpBonjourSetting_pnlDetail_grpSetting_ctlBonjourEnable_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpBonjourSetting_pnlDetail_grpSetting_ctlBonjourEnable_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpBonjourSetting_pnlDetail_grpSetting_ctlBonjourName_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpBonjourSetting_pnlDetail_grpSetting_ctlBonjourName_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpBonjourSetting_pnlDetail_grpSetting_ctlBonjourName_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpBonjourSetting_pnlDetail_grpSetting_ctlBonjourName_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpBonjourSetting_pnlDetail_grpSetting_ctlBonjourName_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpBonjourSetting_pnlDetail_grpSetting_ctlBonjourName_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpBonjourSetting_pnlDetail_grpSetting_ctlBonjourName_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_M"& _ 
                        "fpBonjourSetting_pnlDetail_grpSetting_ctlBonjourName_txtData_lblSupplement", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
