''' <summary>
''' Holds FunctionTreeNodeType, an enum naming each kind of function tree node. The members are
''' grouped by prefix into device info, authentication, address book, box and administration kinds,
''' with root kinds such as AddressRootType placed before their sub-kinds.
''' </summary>
Public Class CAmrPh10PluginTypes

    Public Enum FunctionTreeNodeType
        ''' <summary>
        ''' No values are assigned, so VB numbers members from 0 in declaration order: PanelTypeNone
        ''' is 0, DeviceInfoRootType is 1 and AdminRootType is 15. Inserting a member shifts the
        ''' value of every member after it.
        ''' </summary>
        PanelTypeNone
        DeviceInfoRootType
        DeviceSystemType
        DeviceCounterType
        AuthRootType
        AuthAccountType
        AuthUserType
        AddressRootType                     '$002
        AddressSpeedDialType
        AddressGroupType
        AddressProgramType
        AddressTitleType
        AddressTextType
        AddressPrefixSuffixType
        BoxRootType                         '$005
        AdminRootType
        '$006
        AdminOnLineSupportType
        AdminScanType                       '$028
        AdminFaxRootType
        AdminFaxMultiLineType
        '$007
        AdminSecurityRootType
        AdminPowerManageRootType            '$021
        AdminSleepSettingType               '$021
        AdminWeeklySettingType              '$021
        AdminOperatingDaySettingType        '$021
        AdminNetworkRootType
        AdminDnsType                        '$029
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
        AdminEMailSmtpType                  'SMTP'SG
        AdminEMailPopType                   'POP3'SG
        AdminTcpSocketType
        AdminTimeCompensationType           '$029

        '$003
        AdminAll                            '$037
        ''' <summary>
        ''' From AdminAll onward, members are appended regardless of prefix, so the grouping by
        ''' prefix holds only up to AdminTimeCompensationType.
        ''' </summary>
        AuthModeServerType

        '$014
        AdminNetworkFaxSettingType
        AdminSmimeSettingType
        AdminEmailSmtpSettingType
        AdminReferenceGroupSettingType
        '$014
        AdminIpV6AddressSettingType         '$018

        AdminIpSecSettingType               '$018

        AdminWebDavServerSettingType        '$021
        AdminWebDavSettingType              '$021
        AdminWebServiceSettingType          '$022
        AdminPrintServiceSettingType        '$022
        AdminScanServiceSettingType         '$022

        AdminBoxSettingType                 '$030

        DeviceInOutputType                  '$035

        AuthDeviceInfoType                  '$037

        AddressPageName                     'FR70追加

        AuthProhibitionSetting
    End Enum
End Class
