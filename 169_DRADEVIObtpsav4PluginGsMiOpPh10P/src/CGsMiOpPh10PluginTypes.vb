Option Explicit On
Option Strict On

''' <summary>
''' CGsMiOpPh10Pluginクラスで定義する型を格納するクラス
''' </summary>
Public Class CGsMiOpPh10PluginTypes

    ''' <summary>
    ''' TreeNodeTagに使用する定数
    ''' </summary>
    Public Enum FunctionTreeNodeType
        ''' <summary>
        ''' Members below carry no explicit values, so each one takes the previous value plus
        ''' one in declaration order: DeviceInfoRootType is 1, DeviceSystemType 2,
        ''' DeviceCounterType 3, and so on to AuthDeviceInfoType. Inserting, removing or
        ''' reordering a member renumbers every member after it. Any tag value kept as a number,
        ''' or compared by range, then points at a different node type. New members added after
        ''' AuthDeviceInfoType leave the existing numbers unchanged. AdminAll sits between
        ''' AdminTimeCompensationType and AuthModeServerType, so it is not the highest value;
        ''' every member declared after it is numbered above it. PanelTypeNone stays at 0, which
        ''' is also the default of an unassigned variable of this enum, so an unset tag reads as
        ''' PanelTypeNone.
        ''' </summary>
        PanelTypeNone = 0
        ''' <summary>
        ''' デバイス情報
        ''' </summary>
        DeviceInfoRootType
        ''' <summary>
        ''' システム設定
        ''' </summary>
        DeviceSystemType
        ''' <summary>
        ''' カウンター情報
        ''' </summary>
        DeviceCounterType
        ''' <summary>
        ''' ユーザー
        ''' </summary>
        AuthRootType
        ''' <summary>
        ''' 管理者機能
        ''' </summary>
        AuthAccountType
        ''' <summary>
        ''' ユーザー機能
        ''' </summary>
        AuthUserType
        ''' <summary>
        ''' アドレス帳
        ''' </summary>
        AddressRootType
        ''' <summary>
        ''' プログラム
        ''' </summary>
        AddressSpeedDialType
        ''' <summary>
        ''' グループ
        ''' </summary>
        AddressGroupType
        ''' <summary>
        ''' プログラム
        ''' </summary>
        AddressProgramType
        ''' <summary>
        ''' タイトル
        ''' </summary>
        AddressTitleType
        ''' <summary>
        ''' テキスト
        ''' </summary>
        AddressTextType
        ''' <summary>
        ''' 接頭語・接尾語
        ''' </summary>
        AddressPrefixSuffixType
        ''' <summary>
        ''' ボックス設定
        ''' </summary>
        BoxRootType
        ''' <summary>
        ''' 管理者設定
        ''' </summary>
        AdminRootType
        ''' <summary>
        ''' オンラインサポート
        ''' </summary>
        AdminOnLineSupportType
        ''' <summary>
        ''' スキャン設定
        ''' </summary>
        AdminScanType
        ''' <summary>
        ''' FAX設定
        ''' </summary>
        AdminFaxRootType
        ''' <summary>
        ''' 相手先確認
        ''' </summary>
        AdminFaxMultiLineType
        ''' <summary>
        ''' セキュリティー設定
        ''' </summary>
        AdminSecurityRootType
        ''' <summary>
        ''' 節電設定
        ''' </summary>
        AdminPowerManageRootType
        ''' <summary>
        ''' スリープ移行時間
        ''' </summary>
        AdminSleepSettingType
        ''' <summary>
        ''' 週間設定
        ''' </summary>
        AdminWeeklySettingType
        ''' <summary>
        ''' 例外設定
        ''' </summary>
        AdminOperatingDaySettingType
        ''' <summary>
        ''' ネットワーク設定
        ''' </summary>
        AdminNetworkRootType
        ''' <summary>
        ''' DNS
        ''' </summary>
        AdminDnsType
        ''' <summary>
        ''' RAW受信
        ''' </summary>
        AdminRawType
        ''' <summary>
        ''' IPフィルタリング
        ''' </summary>
        AdminIpFilterRootType
        ''' <summary>
        ''' アドレス登録
        ''' </summary>
        AdminIpFilterAdmissionType
        ''' <summary>
        ''' アドレス拒否
        ''' </summary>
        AdminIpFilterRejectionType
        ''' <summary>
        ''' Novell
        ''' </summary>
        AdminNetWareType
        ''' <summary>
        ''' IPP
        ''' </summary>
        AdminIppType
        ''' <summary>
        ''' FTPサーバー
        ''' </summary>
        AdminFtpType
        ''' <summary>
        ''' SNMP設定
        ''' </summary>
        AdminSnmpType
        ''' <summary>
        ''' SMB
        ''' </summary>
        ''' <remarks>クライアント設定</remarks>
        AdminSmbType
        ''' <summary>
        ''' AppleTalk
        ''' </summary>
        AdminAppleTalkType
        ''' <summary>
        ''' Bonjour
        ''' </summary>
        AdminBonjourType
        ''' <summary>
        ''' LDAP設定
        ''' </summary>
        AdminLdapType
        ''' <summary>
        ''' LDAP1
        ''' </summary>
        AdminLdapServer1Type
        ''' <summary>
        ''' LDAP2
        ''' </summary>
        AdminLdapServer2Type
        ''' <summary>
        ''' LDAP3
        ''' </summary>
        AdminLdapServer3Type
        ''' <summary>
        ''' LDAP4
        ''' </summary>
        AdminLdapServer4Type
        ''' <summary>
        ''' LDAP5
        ''' </summary>
        AdminLdapServer5Type
        ''' <summary>
        ''' Eメール(SMTP)
        ''' </summary>
        AdminEMailSmtpType
        ''' <summary>
        ''' Eメール(POP)
        ''' </summary>
        AdminEMailPopType
        ''' <summary>
        ''' TCPソケット
        ''' </summary>
        AdminTcpSocketType
        ''' <summary>
        ''' 時差設定
        ''' </summary>
        AdminTimeCompensationType
        ''' <summary>
        ''' 管理者設定対象
        ''' </summary>
        AdminAll
        ''' <summary>
        ''' 認証サーバー
        ''' </summary>
        AuthModeServerType
        ''' <summary>
        ''' ネットワークファクス設定
        ''' </summary>
        AdminNetworkFaxSettingType
        ''' <summary>
        ''' S/MIME設定
        ''' </summary>
        AdminSmimeSettingType
        ''' <summary>
        ''' E-mail(SMTP)設定[SMTP通信タイムアウト設定]
        ''' </summary>
        AdminEmailSmtpSettingType
        ''' <summary>
        ''' Reference Group設定
        ''' </summary>
        AdminReferenceGroupSettingType
        ''' <summary>
        ''' IPv6アドレス設定
        ''' </summary>
        AdminIpV6AddressSettingType
        ''' <summary>
        ''' IPsec設定
        ''' </summary>
        AdminIpSecSettingType
        ''' <summary>
        ''' WebDAVサーバー設定
        ''' </summary>
        AdminWebDavServerSettingType
        ''' <summary>
        ''' WebDAV設定
        ''' </summary>
        AdminWebDavSettingType
        ''' <summary>
        ''' WebServiceの設定
        ''' </summary>
        AdminWebServiceSettingType
        ''' <summary>
        ''' PrintServiceの設定
        ''' </summary>
        AdminPrintServiceSettingType
        ''' <summary>
        ''' ScanServiceの設定
        ''' </summary>
        AdminScanServiceSettingType
        ''' <summary>
        ''' 入出力状態
        ''' </summary>
        DeviceInOutputType
        ''' <summary>
        ''' 認証情報
        ''' </summary>
        AuthDeviceInfoType
    End Enum
End Class
