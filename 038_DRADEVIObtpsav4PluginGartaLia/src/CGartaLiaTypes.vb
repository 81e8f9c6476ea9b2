''' <summary>
''' Holds FunctionTreeNodeType, the enumeration of node kinds for the tree named in the comment
''' below. Its members are grouped by area: device information, authentication, address book, box,
''' and a long run of administrator settings. No member has an explicit value, so each is one more
''' than the previous, starting from 0. The trailing =n comments only mirror that count; nothing
''' checks them.
''' </summary>
Public Class CGartaLiaTypes
    'RadiusTreeの種別
    Public Enum FunctionTreeNodeType
        ''' <summary>
        ''' PanelTypeNone is 0, which is also the value of any FunctionTreeNodeType variable that
        ''' has not been assigned.
        ''' </summary>
        PanelTypeNone                           '=0
        DeviceInfoRootType                      '=1
        DeviceSystemType                        '=2
        DeviceCounterType                       '=3
        AuthRootType                            '=4
        AuthAccountType                         '=5
        AuthUserType                            '=6
        AddressRootType                         '=7
        AddressSpeedDialType                    '=8
        AddressGroupType                        '=9
        AddressProgramType                      '=10
        AddressTitleType                        '=11
        AddressTextType                         '=12
        AddressPrefixSuffixType                 '=13
        BoxRootType                             '=14
        AdminRootType                           '=15
        AdminOnLineSupportType                  '=16
        AdminScanType                           '=17
        AdminFaxRootType                        '=18
        AdminFaxMultiLineType                   '=19
        AdminSecurityRootType                   '=20
        AdminPowerManageRootType                '=21
        AdminSleepSettingType                   '=22
        AdminWeeklySettingType                  '=23
        AdminOperatingDaySettingType            '=24
        AdminNetworkRootType                    '=25
        AdminDnsType                            '=26
        AdminRawType                            '=27
        AdminIpFilterRootType                   '=28
        AdminIpFilterAdmissionType              '=29
        AdminIpFilterRejectionType              '=30
        AdminNetWareType                        '=31
        AdminIppType                            '=32
        AdminFtpType                            '=33
        AdminSnmpType                           '=34
        AdminSmbType                            '=35
        AdminAppleTalkType                      '=36
        AdminBonjourType                        '=37
        AdminLdapType                           '=38
        AdminLdapServer1Type                    '=39
        AdminLdapServer2Type                    '=40
        AdminLdapServer3Type                    '=41
        AdminLdapServer4Type                    '=42
        AdminLdapServer5Type                    '=43
        AdminEMailSmtpType                      '=44
        AdminEMailPopType                       '=45
        AdminTcpSocketType                      '=46
        AdminTimeCompensationType               '=47
        ''' <summary>
        ''' AdminAll is 48, between the single admin settings and AuthModeServerType. Moving it
        ''' would renumber every member after it.
        ''' </summary>
        AdminAll                                '=48
        AuthModeServerType                      '=49

        '以下Admin追加
        AdminNetworkFaxSettingType              '=50
        AdminSmimeSettingType                   '=51
        AdminEmailSmtpSettingType               '=52
        AdminReferenceGroupSettingType          '=53
        AdminIpV6AddressSettingType             '=54
        AdminIpSecSettingType                   '=55

        AdminWebDavServerSettingType            '=56
        AdminWebDavSettingType                  '=57
        AdminWebServiceSettingType              '=58

        'プリントサービス設定(NW)を追加
        AdminPrintServiceSettingType            '=59
        AdminScanServiceSettingType             '=60

        AdminBoxSettingType                     '=61

        'Additional
        DeviceInOutputType                      '=62
        AuthDeviceInfoType                      '=63
        AddressPageName                         '=64


        ''' <summary>
        ''' AuthProhibitionSetting is 65, the last value. A member added after it gets 66 and leaves
        ''' existing values alone. Inserting one earlier shifts every later value and makes the =n
        ''' comments wrong.
        ''' </summary>
        AuthProhibitionSetting                  '=65
    End Enum


End Class
