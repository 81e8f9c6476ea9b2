''' <summary>
''' Holds the node kinds of a function tree as one enum. PanelTypeNone is 0, and each later member
''' takes the next integer in declaration order, so DeviceInfoRootType is 1 and AdminAll is 48.
''' Members are grouped by area (device info, auth, address, box, admin), and each area opens with a
''' Root member; entries after AdminAll are appended without grouping. Adding a member anywhere but
''' the end renumbers every member after it, which matters wherever these numbers are stored or
''' compared.
''' </summary>
Public Class CMitaLioTypes
    Public Enum FunctionTreeNodeType
        PanelTypeNone = 0
        DeviceInfoRootType
        DeviceSystemType
        DeviceCounterType
        AuthRootType
        AuthAccountType
        AuthUserType
        AddressRootType
        AddressSpeedDialType
        AddressGroupType
        AddressProgramType
        AddressTitleType
        AddressTextType
        AddressPrefixSuffixType
        BoxRootType
        AdminRootType
        AdminOnLineSupportType
        AdminScanType
        AdminFaxRootType
        AdminFaxMultiLineType
        AdminSecurityRootType
        AdminPowerManageRootType
        AdminSleepSettingType
        AdminWeeklySettingType
        AdminOperatingDaySettingType
        AdminNetworkRootType
        AdminDnsType
        AdminRawType
        AdminIpFilterRootType
        AdminIpFilterAdmissionType
        AdminIpFilterRejectionType
        AdminNetWareType
        AdminIppType
        AdminFtpType
        AdminSnmpType
        AdminSmbType
        AdminAppleTalkType
        AdminBonjourType
        AdminLdapType
        AdminLdapServer1Type
        AdminLdapServer2Type
        AdminLdapServer3Type
        AdminLdapServer4Type
        AdminLdapServer5Type
        AdminEMailSmtpType
        AdminEMailPopType
        AdminTcpSocketType
        AdminTimeCompensationType
        AdminAll
        AuthModeServerType
        AdminNetworkFaxSettingType
        AdminSmimeSettingType
        AdminEmailSmtpSettingType
        AdminReferenceGroupSettingType
        AdminIpV6AddressSettingType
        AdminIpSecSettingType
        AdminWebDavServerSettingType
        AdminWebDavSettingType
        AdminWebServiceSettingType
        AdminPrintServiceSettingType
        AdminScanServiceSettingType
        DeviceInOutputType
        AuthDeviceInfoType
        AddressPageName
        AuthProhibitionSetting
    End Enum

End Class
