Option Strict On
Option Explicit On

Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  Looks up a localized string similar to Fully qualified domain names, including host name, domain name and top-level domain, up to 120 characters, can be used, when executing search of DNS server..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsHostName_txtSearchDomain1_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsHostName_txtSearchDomain1_lblSupp"& _ 
                        "lement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to (Up to 4.)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsHostName_txtSearchDomain2_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsHostName_txtSearchDomain2_lblSupp"& _ 
                        "lement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Use if there is no-response, when searching with the preset DNS server. Fully qualified domain names, including host name, domain name and top-level domain, up to 120 characters, can be used..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsHostName_txtSearchDomain2_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsHostName_txtSearchDomain2_lblSupp"& _ 
                        "lement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to (Up to 4.)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsHostName_txtSearchDomain3_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsHostName_txtSearchDomain3_lblSupp"& _ 
                        "lement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Use if there is no-response, when searching with the preset DNS server. Fully qualified domain names, including host name, domain name and top-level domain, up to 120 characters, can be used..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsHostName_txtSearchDomain3_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsHostName_txtSearchDomain3_lblSupp"& _ 
                        "lement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Search Domain Name may not be acquired, if this feature (option) is enabled. Check the user&apos;s name and password used for Acquire Search Domain Name or Acquire DNS Server Addresses..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainAutoObtain_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainAutoObtain_chkData_Ac"& _ 
                        "s", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Enable Search Domain Name may not be acquired, if this feature (option) is enabled. Check the user&apos;s name and password used for Acquire Search Domain Name or Acquire DNS Server Addresses..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainAutoObtain_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainAutoObtain_chkData_Ac"& _ 
                        "s_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Set use of Search Domain Name automatically obtained through DHCP.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainAutoObtain_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainAutoObtain_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Fully qualified domain names, including host name, domain name and top-level domain, up to 255 characters, can be used..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName1_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName1_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName1_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName1_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Set the search domain names, to search for when a name resolution cannot be completed using the name only. Up to 4 search domain names can be set..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName1_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName1_lblTitle_ToolTi"& _ 
                        "p", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to (Up to 4.)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName1_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName1_txtData_lblSuppl"& _ 
                        "ement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Fully qualified domain names, including host name, domain name and top-level domain, up to 255 characters, can be used..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName1_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName1_txtData_lblSuppl"& _ 
                        "ement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Set the search domain names, to search for when a name resolution cannot be completed using the name only. Up to 4 search domain names can be set. At least one name must be set..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName2_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName2_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Search Domain Name:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName2_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName2_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Set the search domain names, to search for when a name resolution cannot be completed using the name only. Up to 4 search domain names can be set. At least one name must be set..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName2_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName2_lblTitle_ToolTi"& _ 
                        "p", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to (Up to 4.)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName2_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName2_txtData_lblSuppl"& _ 
                        "ement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Fully qualified domain names, including host name, domain name and top-level domain, up to 255 characters, can be used..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName2_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName2_txtData_lblSuppl"& _ 
                        "ement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Set the search domain names, to search for when a name resolution cannot be completed using the name only. Up to 4 search domain names can be set. At least one name must be set..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName3_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName3_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Search Domain Name:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName3_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName3_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Set the search domain names, to search for when a name resolution cannot be completed using the name only. Up to 4 search domain names can be set. At least one name must be set..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName3_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName3_lblTitle_ToolTi"& _ 
                        "p", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to (Up to 4.)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName3_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName3_txtData_lblSuppl"& _ 
                        "ement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Fully qualified domain names, including host name, domain name and top-level domain, up to 255 characters, can be used..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName3_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsSearchDomainName3_txtData_lblSuppl"& _ 
                        "ement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to DNS Server Address may not be not acquired, if this feature (option) is enabled. Check the user&apos;s name and password used for Acquire Search Domain Name or Acquire DNS Server Addresses..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsServerAutoObtain_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsServerAutoObtain_chkData_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Enable DNS Server Address may not be not acquired, if this feature (option) is enabled. Check the user&apos;s name and password used for Acquire Search Domain Name or Acquire DNS Server Addresses..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsServerAutoObtain_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsServerAutoObtain_chkData_Acs_ToolT"& _ 
                        "ip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Set use of DNS servers automatically obtained through DHCP.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsServerAutoObtain_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDnsServerAutoObtain_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Specify the address of the DNS (Domain Name Server). There are preset DNS servers. Up to 3 can be set. At least 1 address must be set. Searching begins from the preset DNS Server 1..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to DNS Settings:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to DNS Server 1 Setting:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to DNS Server 1 Setting:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_lblTitle_Acs_ToolT"& _ 
                        "ip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to DNS Server 1 Setting:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to (IPv4 address)
        '''
        '''Required.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_txtData_lblSupplem"& _ 
                        "ent", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to IP Address of the DNS Server to be used first. Searching starts from this DNS Server..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_txtData_lblSupplem"& _ 
                        "ent_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to DNS Server 2 Setting:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to DNS Server 2 Setting:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to DNS Server 2 Setting:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to DNS Server 2 Setting:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_lblTitle_Acs_ToolT"& _ 
                        "ip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to DNS Server 2 Setting:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to (IPv4 address) (Up to 2.).
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_txtData_lblSupplem"& _ 
                        "ent", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to IP Address of the DNS Server to be used 2nd. Searching starts from this DNS Server when there is no-response from the 1st DNS Server..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_txtData_lblSupplem"& _ 
                        "ent_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to DNS Server 3 Setting:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to DNS Server 3 Setting:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to DNS Server 3 Setting:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to DNS Server 3 Setting:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_lblTitle_Acs_ToolT"& _ 
                        "ip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to DNS Server 3 Setting:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to (IPv4 address) (Up to 2.).
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_txtData_lblSupplem"& _ 
                        "ent", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to IP Address of the DNS Server to be used 3rd. Searching starts from this DNS Server when there is no-response from the 2nd DNS Server..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_txtData_lblSupplem"& _ 
                        "ent_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Dynamic DNS Setting may not be acquired, if this feature (option) is enabled. Check the user&apos;s name and password used for Acquire Registering DNS Setting..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDynamicDnsSetting_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDynamicDnsSetting_chkData_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Enable Dynamic DNS Setting may not be acquired, if this feature (option) is enabled. Check the user&apos;s name and password used for Acquire Registering DNS Setting..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDynamicDnsSetting_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDynamicDnsSetting_chkData_Acs_ToolTi"& _ 
                        "p", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Specify IP address of the DNS registration server (DDNS).
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDynamicDnsSetting_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlDynamicDnsSetting_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to IPv6 DNS Server setting may not be not acquired, if this feature (option) is enabled. Check the user&apos;s name and password used for Acquire Search Domain Name or Acquire DNS Server Addresses..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlIpv6DnsServerAutoObtain_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlIpv6DnsServerAutoObtain_chkData_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Enable IPv6 DNS Server setting may not be not acquired, if this feature (option) is enabled. Check the user&apos;s name and password used for Acquire Search Domain Name or Acquire DNS Server Addresses..
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlIpv6DnsServerAutoObtain_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlIpv6DnsServerAutoObtain_chkData_Acs_"& _ 
                        "ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Set the use of IPv6 DNS Server automatically obtained through DHCP v6.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlIpv6DnsServerAutoObtain_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpDnsSetting_pnlDetail_grpSetting_ctlIpv6DnsServerAutoObtain_lblDetail", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
