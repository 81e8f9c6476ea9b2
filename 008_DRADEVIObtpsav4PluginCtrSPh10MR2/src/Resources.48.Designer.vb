Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSet" &
                        "ting_pnlDetail_grpSetting_ctlIpsecIke_btnDelete_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_btnDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSet" &
                        "ting_pnlDetail_grpSetting_ctlIpsecIke_btnDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_btnEdit_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSet" &
                        "ting_pnlDetail_grpSetting_ctlIpsecIke_btnEdit_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_btnEdit_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSet" &
                        "ting_pnlDetail_grpSetting_ctlIpsecIke_btnEdit_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_lblCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSet" &
                        "ting_pnlDetail_grpSetting_ctlIpsecIke_lblCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecIke_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSet" &
                        "ting_pnlDetail_grpSetting_ctlIpsecIke_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnAdd_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSet" &
                        "ting_pnlDetail_grpSetting_ctlIpsecPfs_btnAdd_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnAdd_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSet" &
                        "ting_pnlDetail_grpSetting_ctlIpsecPfs_btnAdd_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSet" &
                        "ting_pnlDetail_grpSetting_ctlIpsecPfs_btnDelete_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSet" &
                        "ting_pnlDetail_grpSetting_ctlIpsecPfs_btnDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnEdit_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSet" &
                        "ting_pnlDetail_grpSetting_ctlIpsecPfs_btnEdit_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_btnEdit_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSet" &
                        "ting_pnlDetail_grpSetting_ctlIpsecPfs_btnEdit_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_lblCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSet" &
                        "ting_pnlDetail_grpSetting_ctlIpsecPfs_lblCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecPfs_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSet" &
                        "ting_pnlDetail_grpSetting_ctlIpsecPfs_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnAdd_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetti" &
                        "ng_pnlDetail_grpSetting_ctlIpsecSa_btnAdd_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnAdd_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetti" &
                        "ng_pnlDetail_grpSetting_ctlIpsecSa_btnAdd_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetti" &
                        "ng_pnlDetail_grpSetting_ctlIpsecSa_btnDelete_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetti" &
                        "ng_pnlDetail_grpSetting_ctlIpsecSa_btnDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnEdit_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetti" &
                        "ng_pnlDetail_grpSetting_ctlIpsecSa_btnEdit_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_btnEdit_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetti" &
                        "ng_pnlDetail_grpSetting_ctlIpsecSa_btnEdit_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_lblCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetti" &
                        "ng_pnlDetail_grpSetting_ctlIpsecSa_lblCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecSa_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetti" &
                        "ng_pnlDetail_grpSetting_ctlIpsecSa_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecScrapTime_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetti" &
                        "ng_pnlDetail_grpSetting_ctlIpsecScrapTime_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecScrapTime_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetti" &
                        "ng_pnlDetail_grpSetting_ctlIpsecScrapTime_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_grpSetting_ctlIpsecScrapTime_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetti" &
                        "ng_pnlDetail_grpSetting_ctlIpsecScrapTime_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetti" &
                        "ng_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpSecSetti" &
                        "ng_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressInfo_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6Addres" &
                        "sInfo_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressInfo_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6Addres" &
                        "sInfo_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6Addres" &
                        "sSetting_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6Addres" &
                        "sSetting_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6Auto_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6Addres" &
                        "sSetting_pnlDetail_grpSetting_ctlIpv6Auto_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6Auto_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6Addres" &
                        "sSetting_pnlDetail_grpSetting_ctlIpv6Auto_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6Auto_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6Addres" &
                        "sSetting_pnlDetail_grpSetting_ctlIpv6Auto_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GatewayAddress_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6Addres" &
                        "sSetting_pnlDetail_grpSetting_ctlIpv6GatewayAddress_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GatewayAddress_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6Addres" &
                        "sSetting_pnlDetail_grpSetting_ctlIpv6GatewayAddress_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GatewayAddress_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6Addres" &
                        "sSetting_pnlDetail_grpSetting_ctlIpv6GatewayAddress_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GlobalAddress_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6Addres" &
                        "sSetting_pnlDetail_grpSetting_ctlIpv6GlobalAddress_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GlobalAddress_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6Addres" &
                        "sSetting_pnlDetail_grpSetting_ctlIpv6GlobalAddress_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6GlobalAddress_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6Addres" &
                        "sSetting_pnlDetail_grpSetting_ctlIpv6GlobalAddress_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6LinkLocalAddress_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6Addres" &
                        "sSetting_pnlDetail_grpSetting_ctlIpv6LinkLocalAddress_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6LinkLocalAddress_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6Addres" &
                        "sSetting_pnlDetail_grpSetting_ctlIpv6LinkLocalAddress_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6LinkLocalAddress_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6Addres" &
                        "sSetting_pnlDetail_grpSetting_ctlIpv6LinkLocalAddress_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6PrefixLength_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6Addres" &
                        "sSetting_pnlDetail_grpSetting_ctlIpv6PrefixLength_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6PrefixLength_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6Addres" &
                        "sSetting_pnlDetail_grpSetting_ctlIpv6PrefixLength_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_grpSetting_ctlIpv6PrefixLength_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6Addres" &
                        "sSetting_pnlDetail_grpSetting_ctlIpv6PrefixLength_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6Addres" &
                        "sSetting_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6AddressSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpV6Addres" &
                        "sSetting_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSettin" &
                        "g_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSettin" &
                        "g_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSettin" &
                        "g_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_pnlDetail_grpSetting_ctlLdapDefaultServer_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSettin" &
                        "g_pnlDetail_grpSetting_ctlLdapDefaultServer_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSetting_pnlDetail_grpSetting_ctlLdapDefaultServer_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpLdapSettin" &
                        "g_pnlDetail_grpSetting_ctlLdapDefaultServer_lblTitle_Acs", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
