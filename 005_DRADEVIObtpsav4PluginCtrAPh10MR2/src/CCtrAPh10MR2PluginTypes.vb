''' <summary>
''' Holds the FunctionTreeNodeType enumeration, whose members name panel types: device information,
''' authentication, address book, box, administration, and network settings such as DNS, IP filter,
''' LDAP servers and e-mail. The class has no other members and serves only as a container, so the
''' enumeration is referred to as CCtrAPh10MR2PluginTypes.FunctionTreeNodeType. Within this file
''' nothing selects or compares the values; they only give names to kinds of panel, and several
''' members share the same summary text while remaining distinct values.
''' </summary>
Public Class CCtrAPh10MR2PluginTypes
    ''' <summary>
    ''' No member has an explicit value, so the underlying Integer values follow declaration order
    ''' from 0: PanelTypeNone is 0, DeviceInfoRootType is 1, and AdminAll is 48, with the 17 members
    ''' after it numbered 49 up to AuthProhibitionSetting at 65, so AdminAll is not the last value.
    ''' Adding, removing or reordering a member shifts the value of every member after it, which
    ''' changes anything that stores these values as numbers or compares them by range. Declared
    ''' without an access modifier inside a class, the enumeration is Public.
    ''' </summary>
    Enum FunctionTreeNodeType
        ''' <summary>なし</summary>
        PanelTypeNone
        ''' <summary>パネルのタイプ：機械情報</summary>
        DeviceInfoRootType
        ''' <summary>パネルのタイプ：機器システム情報</summary>
        DeviceSystemType
        ''' <summary>パネルのタイプ：機器カウンタ情報</summary>
        DeviceCounterType
        ''' <summary>パネルのタイプ：認証</summary>
        AuthRootType
        ''' <summary>パネルのタイプ：認証アカウント</summary>
        AuthAccountType
        ''' <summary>パネルのタイプ：認証ユーザー情報</summary>
        AuthUserType
        ''' <summary>パネルのタイプ：アドレス帳</summary>
        AddressRootType
        ''' <summary>パネルのタイプ：アドレス帳(短縮)</summary>
        AddressSpeedDialType
        ''' <summary>パネルのタイプ：アドレス帳(グループ)</summary>
        AddressGroupType
        ''' <summary>パネルのタイプ：アドレス帳(プログラム)</summary>
        AddressProgramType
        ''' <summary>パネルのタイプ：アドレス帳(タイトル)</summary>
        AddressTitleType
        ''' <summary>パネルのタイプ：アドレス帳(テキスト)</summary>
        AddressTextType
        ''' <summary>パネルのタイプ：登録名称プリフィックス/サフィックス</summary>
        AddressPrefixSuffixType

        ''' <summary>パネルのタイプ：ボックス</summary>
        BoxRootType
        ''' <summary>パネルのタイプ：管理設定</summary>
        AdminRootType
        ''' <summary>パネルのタイプ：管理設定(オンラインサポート)</summary>
        AdminOnLineSupportType
        ''' <summary>パネルのタイプ：管理設定(スキャン)</summary>
        AdminScanType
        ''' <summary>パネルのタイプ：管理設定(ファクス)</summary>
        AdminFaxRootType
        ''' <summary>パネルのタイプ：管理設定(ファクス)</summary>
        AdminFaxMultiLineType
        ''' <summary>パネルのタイプ：管理設定(セキュリティ)</summary>
        AdminSecurityRootType
        ''' <summary>パネルのタイプ：管理設定(スリープ設定)</summary>
        AdminPowerManageRootType
        ''' <summary>パネルのタイプ：管理設定(スリープ設定)</summary>
        AdminSleepSettingType
        ''' <summary>パネルのタイプ：管理設定(ウィークリー設定)</summary>
        AdminWeeklySettingType
        ''' <summary>パネルのタイプ：管理設定(営業日設定)</summary>
        AdminOperatingDaySettingType
        ''' <summary>パネルのタイプ：ネットワーク設定</summary>
        AdminNetworkRootType
        ''' <summary>パネルのタイプ：ネットワーク設定(DNS)</summary>
        AdminDnsType
        ''' <summary>パネルのタイプ：ネットワーク設定(RAW)</summary>
        AdminRawType
        ''' <summary>パネルのタイプ：ネットワーク設定(IPフィルタ)</summary>
        AdminIpFilterRootType
        ''' <summary>パネルのタイプ：ネットワーク設定(IPフィルタ受信許可)</summary>
        AdminIpFilterAdmissionType
        ''' <summary>パネルのタイプ：ネットワーク設定(IPフィルタ受信拒否)</summary>
        AdminIpFilterRejectionType
        ''' <summary>パネルのタイプ：ネットワーク設定(NetWare)</summary>
        AdminNetWareType
        ''' <summary>パネルのタイプ：ネットワーク設定(IPP)</summary>
        AdminIppType
        ''' <summary>パネルのタイプ：ネットワーク設定(FTP)</summary>
        AdminFtpType
        ''' <summary>パネルのタイプ：ネットワーク設定(SNMP)</summary>
        AdminSnmpType
        ''' <summary>パネルのタイプ：ネットワーク設定(SMB)</summary>
        AdminSmbType
        ''' <summary>パネルのタイプ：ネットワーク設定(AppleTalk)</summary>
        AdminAppleTalkType
        ''' <summary>パネルのタイプ：ネットワーク設定(Bonjour)</summary>
        AdminBonjourType
        ''' <summary>パネルのタイプ：ネットワーク設定(LDAP)</summary>
        AdminLdapType
        ''' <summary>パネルのタイプ：ネットワーク設定(LDAP)</summary>
        AdminLdapServer1Type
        ''' <summary>パネルのタイプ：ネットワーク設定(LDAP)</summary>
        AdminLdapServer2Type
        ''' <summary>パネルのタイプ：ネットワーク設定(LDAP)</summary>
        AdminLdapServer3Type
        ''' <summary>パネルのタイプ：ネットワーク設定(LDAP)</summary>
        AdminLdapServer4Type
        ''' <summary>パネルのタイプ：ネットワーク設定(LDAP)</summary>
        AdminLdapServer5Type
        ''' <summary>パネルのタイプ：ネットワーク設定(eメールSMTP)</summary>
        AdminEMailSmtpType
        ''' <summary>パネルのタイプ：ネットワーク設定(eメールPOP)</summary>
        AdminEMailPopType
        ''' <summary>パネルのタイプ：ネットワーク設定(TCPソケット)</summary>
        AdminTcpSocketType
        ''' <summary>パネルのタイプ：管理設定(時計補正設定)</summary>
        AdminTimeCompensationType
        ''' <summary>全てのパネルのタイプ</summary>
        AdminAll

        ''' <summary>認証種別</summary>
        AuthModeServerType
        ''' <summary>FAX設定</summary>
        AdminNetworkFaxSettingType
        ''' <summary>Smime設定</summary>
        AdminSmimeSettingType
        ''' <summary>Emailsmtp設定</summary>
        AdminEmailSmtpSettingType
        ''' <summary>参照グループ設定</summary>
        AdminReferenceGroupSettingType
        ''' <summary>ＩｐｖV6Address設定</summary>
        AdminIpV6AddressSettingType
        ''' <summary>IPsec設定</summary>
        AdminIpSecSettingType
        ''' <summary>WebDavServer設定</summary>
        AdminWebDavServerSettingType
        ''' <summary>WebDav設定</summary>
        AdminWebDavSettingType
        ''' <summary>WebService設定</summary>
        AdminWebServiceSettingType
        ''' <summary>PrintService設定</summary>
        AdminPrintServiceSettingType
        ''' <summary>ScanService設定</summary>
        AdminScanServiceSettingType
        ''' <summary>ボックス設定</summary>
        AdminBoxSettingType
        ''' <summary>機器自体のINPUT/OUTPUT関連設定</summary>
        DeviceInOutputType
        ''' <summary>認証設定のdevice情報を取得する。</summary>
        AuthDeviceInfoType
        ''' <summary>アドレス帳</summary>
        AddressPageName
        ''' <summary>Prohibition設定</summary>
        AuthProhibitionSetting
    End Enum
End Class
