Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDnsHostName.txtSearchDomain1.lblSupplement.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsHostName_txtSearchDomain1_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsHostName_txtSearchDomain1_lblSuppl" &
                        "ement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDnsHostName.txtSearchDomain2.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsHostName_txtSearchDomain2_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsHostName_txtSearchDomain2_lblSuppl" &
                        "ement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDnsHostName.txtSearchDomain2.lblSupplement.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsHostName_txtSearchDomain2_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsHostName_txtSearchDomain2_lblSuppl" &
                        "ement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDnsHostName.txtSearchDomain3.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsHostName_txtSearchDomain3_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsHostName_txtSearchDomain3_lblSuppl" &
                        "ement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDnsHostName.txtSearchDomain3.lblSupplement.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsHostName_txtSearchDomain3_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsHostName_txtSearchDomain3_lblSuppl" &
                        "ement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDnsSearchDomainAutoObtain.chkData.Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainAutoObtain_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainAutoObtain_chkData_Acs" &
                        "", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDnsSearchDomainAutoObtain.chkData.Acs.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainAutoObtain_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainAutoObtain_chkData_Acs" &
                        "_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDnsSearchDomainAutoObtain.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainAutoObtain_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainAutoObtain_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDnsSearchDomainName1.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName1_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName1_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDnsSearchDomainName1.lblTitle に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName1_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName1_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDnsSearchDomainName1.lblTitle.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName1_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName1_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDnsSearchDomainName1.txtData.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName1_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName1_txtData_lblSuppl" &
                        "ement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDnsSearchDomainName1.txtData.lblSupplement.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName1_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName1_txtData_lblSuppl" &
                        "ement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDnsSearchDomainName2.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName2_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName2_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDnsSearchDomainName2.lblTitle に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName2_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName2_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDnsSearchDomainName2.lblTitle.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName2_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName2_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDnsSearchDomainName2.txtData.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName2_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName2_txtData_lblSuppl" &
                        "ement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDnsSearchDomainName2.txtData.lblSupplement.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName2_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName2_txtData_lblSuppl" &
                        "ement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDnsSearchDomainName3.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName3_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName3_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDnsSearchDomainName3.lblTitle に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName3_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName3_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDnsSearchDomainName3.lblTitle.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName3_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName3_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDnsSearchDomainName3.txtData.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName3_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName3_txtData_lblSuppl" &
                        "ement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDnsSearchDomainName3.txtData.lblSupplement.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName3_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName3_txtData_lblSuppl" &
                        "ement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDnsServerAutoObtain.chkData.Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsServerAutoObtain_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsServerAutoObtain_chkData_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDnsServerAutoObtain.chkData.Acs.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsServerAutoObtain_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsServerAutoObtain_chkData_Acs_ToolT" &
                        "ip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDnsServerAutoObtain.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsServerAutoObtain_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsServerAutoObtain_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDNSServerSetting1.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDNSServerSetting1.lblTitle に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDNSServerSetting1.lblTitle.Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDNSServerSetting1.lblTitle.Acs.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_lblTitle_Acs_ToolTi" &
                        "p", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDNSServerSetting1.lblTitle.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDNSServerSetting1.txtData.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDNSServerSetting1.txtData.lblSupplement.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_txtData_lblSupplemen" &
                        "t_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDNSServerSetting2.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDNSServerSetting2.lblTitle に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDNSServerSetting2.lblTitle.Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDNSServerSetting2.lblTitle.Acs.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_lblTitle_Acs_ToolTi" &
                        "p", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDNSServerSetting2.lblTitle.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDNSServerSetting2.txtData.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDNSServerSetting2.txtData.lblSupplement.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_txtData_lblSupplemen" &
                        "t_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDNSServerSetting3.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDNSServerSetting3.lblTitle に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDNSServerSetting3.lblTitle.Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDNSServerSetting3.lblTitle.Acs.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_lblTitle_Acs_ToolTi" &
                        "p", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDNSServerSetting3.lblTitle.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDNSServerSetting3.txtData.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDNSServerSetting3.txtData.lblSupplement.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_txtData_lblSupplemen" &
                        "t_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDynamicDnsSetting.chkData.Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDynamicDnsSetting_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDynamicDnsSetting_chkData_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDynamicDnsSetting.chkData.Acs.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDynamicDnsSetting_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDynamicDnsSetting_chkData_Acs_ToolTip" &
                        "", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlDynamicDnsSetting.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDynamicDnsSetting_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlDynamicDnsSetting_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlIpv6DnsServerAutoObtain.chkData.Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlIpv6DnsServerAutoObtain_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlIpv6DnsServerAutoObtain_chkData_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlIpv6DnsServerAutoObtain.chkData.Acs.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlIpv6DnsServerAutoObtain_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlIpv6DnsServerAutoObtain_chkData_Acs_T" &
                        "oolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.EaglePh10Plugin.GUI.MdiChild.AdminSetting.Network.MfpDnsSetting.pnlDetail.grpSetting.ctlIpv6DnsServerAutoObtain.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlIpv6DnsServerAutoObtain_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Netwo" &
                        "rk_MfpDnsSetting_pnlDetail_grpSetting_ctlIpv6DnsServerAutoObtain_lblDetail", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
