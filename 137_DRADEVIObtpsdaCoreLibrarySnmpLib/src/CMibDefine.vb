''' <summary>
''' Shared OID constants. The table-column OIDs here carry no instance suffix, so callers append
''' one, as CNetworkSetup does with ".1". The system OIDs already end in ".0" and are used as they
''' stand. sysName and sysLocation are standard MIB-2 objects; the rest sit under the private
''' enterprises subtree 1.3.6.1.4.1.
''' </summary>
Public Class CMibDefine
    'ネット・TCP/IP
    '1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.3.1 mltNetTcpipAddress	IPアドレス	取得
    Public Const OID_KM_IPADDRESS As String = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.3"
    '1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.4.1 mltNetTcpipSubnet	IPアドレス	取得
    Public Const OID_KM_SUBNET As String = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.4"
    '1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.5.1 mltNetTcpipGateway	IPアドレス	取得
    Public Const OID_KM_GATEWAY As String = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.5"
    '1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.6 mltNetTcpipUseBootProtocol -  取得
    Public Const OID_KM_USE_BOOT_PROTOCOL = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.6"
    '1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.7.1 mltNetTcpipBootProtocolEnable -  取得
    Public Const OID_KM_BOOT_PROTOCOL_ENABLE = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.7"

    'システム
    '1.3.6.1.2.1.1.2.0 sysObjectID RO	装置のオブジェクトIDを返す	文字列	KM-MIBで指定されるオブジェクトID（MFP）保持
    Public Const OID_MIB2_SYSOID As String = "1.3.6.1.2.1.1.2.0"
    '1.3.6.1.2.1.1.5.0 sysName	拡張MIB	RW取得	装置名（文字列、拡張MIB（KM-MIB）では最大61 文字）
    '装置名τ9lN(默认值)。0Oに指定される文字列値である。
    Public Const OID_MIB2_SYSNAME As String = "1.3.6.1.2.1.1.5.0"
    '1.3.6.1.2.1.1.6.0 sysLocation	MIB-2	RW取得	装置の設置場所（文字列、0OjQカウント）
    '装置が物理的に設置されている場所を指定する文字列値である。
    '標準MIB（MIB-2、RFC1213）では、64 オクテット以内の文字列を含む可能性のあるフォーマットで設置場所を記述する。
    Public Const OID_MIB2_SYSLOCATION As String = "1.3.6.1.2.1.1.6.0"


    'ネット・TCP/IP / TCP/IPパラメータテーブル
    'IPバージョン	Writeコマンド必要
    Public Const OID_KMIPVERSION = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.3.0"
    'IPv6自動IP取得	RO得
    Public Const OID_IPV6AUTO = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.2.1"

#Region "未使用"
    'ネット・TCP/IP / IPv6テーブル	Writeコマンド不要
    'IPv6 Global	IPv6	RO得
    Public Const OID_IPV6GLOBAL = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.3.1"
    'IPv6 Local	IPv6	RO得
    Public Const OID_IPV6LOCAL = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.4.1"
    'IPv6 Router	IPv6	RO得
    Public Const OID_IPV6ROUTER = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.5.1"
    'IPv6 Prefix	INTEGER	RO得
    Public Const OID_IPV6PREFIX = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.4.1.6.1"
#End Region

End Class
