''' <summary>
''' Holds the FunctionTreeNodeType enumeration of node kinds, from PanelTypeNone through device,
''' authentication, address, box and admin entries. Values start at 0 and rise by one in declaration
''' order, so inserting a member anywhere but the end shifts the number of every member after it,
''' which matters wherever these values are stored or compared as integers.
''' </summary>
Public Class CGsLpMPh10PluginTypes
    Enum FunctionTreeNodeType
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
        ''' <summary>
        ''' As the last member it takes the highest value; members appended after it leave all
        ''' existing values unchanged.
        ''' </summary>
        DeviceInOutputType   ''入出力
    End Enum
End Class
