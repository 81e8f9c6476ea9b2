' Plug-in 176 compiles this file too, with IT5PH42PLUGIN defined: its list (in GUI, as CIT5Ph42PluginTypes) adds the nodes at the enum's end.
''' <summary>
''' Holds the node kinds for the function tree. Only PanelTypeNone is given an explicit value
''' (0); every other member takes its value from its position, one more than the member before
''' it. For example, DeviceInfoRootType is 1, DeviceSystemType is 2, DeviceCounterType is 3 and
''' AuthRootType is 4. Inserting, removing or reordering a member therefore renumbers every
''' member after it. Any value already stored, sent or compared as a number would then name a
''' different node. New kinds go at the end, as the later Device, Auth and Admin entries already
''' do, so the list is not strictly grouped by area. A variable of this enum that is never
''' assigned holds 0, which is PanelTypeNone, so an unset node reads as having no panel. The
''' members are independent values, not bit flags, so they must not be combined with Or.
''' </summary>
#If IT5PH42PLUGIN Then
Namespace GUI
Public Class CIT5Ph42PluginTypes
#Else
Public Class CIT5Ph33PluginTypes
#End If

#Region "-GUIのタイプ列挙体を定義-"
	''' <summary>
	''' ファンクションツリーに持たせるノードのタイプをプアントム毎に定義します。
	''' </summary>
	''' <remarks></remarks>
	Public Enum FunctionTreeNodeType

		''' <summary>パネルタイプなし</summary>
		PanelTypeNone = 0

		''' <summary>デバイス情報のルート　ツリー上段</summary>
		DeviceInfoRootType

		''' <summary>一般情報のルート</summary>
		DeviceSystemType
		''' <summary>カウンター</summary>
		DeviceCounterType

		''' <summary>利用者登録のルート</summary>
		AuthRootType
		''' <summary>アカウント追加画面</summary>
		AuthAccountType
		''' <summary>ユーザープロパティ</summary>
		AuthUserType
		''' <summary>部門プロパティ</summary>
		AuthJobExecution
		''' <summary>二重登録暗証番号設定</summary>
		AuthStrengthenAuthSetting
		''' <summary>スレーブ認証サーバー設定(カード機能ツリー上段)</summary> 
		AuthAlternateServerSetting
		''' <summary>スレーブ認証サーバーのIC カード認証設定</summary> 'ADD-STR 2013,10/8
		AuthLdapIcAlternateExternalServer
		''' <summary>スレーブ認証サーバーのPrintEasy認証情報設定</summary> 'ADD-STR 2013,10/9
		AuthPrintEasyAuthAkternateExternalServer
		''' <summary>カード情報書き込み設定</summary> 'ADD-STR 2014/01/29
		AuthLdapCardInformationWriteSetting

		''' <summary>アドレス帳のルート</summary>
		AddressRootType
		''' <summary>短縮宛先設定ユーザ画面</summary>
		AddressSpeedDialType
		''' <summary>グループ宛先設定画面</summary>
		AddressGroupType
		''' <summary>プログラム設定画面</summary>
		AddressProgramType
		''' <summary>名称設定画面</summary>
		AddressTitleType
		''' <summary>定型文登録画面</summary>
		AddressTextType
		''' <summary>短縮頭／末尾文字列登録設定画面</summary>
		AddressPrefixSuffixType

		''' <summary>BOX情報</summary>
		BoxInfo

		''' <summary>管理者設定のルート</summary>
		AdminRootType
		''' <summary>オンラインサポート(2015 10/12 以降AdminDeviceInfoTypeから 変更)</summary>
		AdminOnLineSupportType
		''' <summary>読み込み/送信</summary>
		AdminScanType
		''' <summary>ファクス制御(マルチライン)</summary>
		AdminFaxRootType
		''' <summary>ファクス制御(マルチライン2)</summary>
		AdminFaxMultiLine2Type
		''' <summary>セキュリティ設定</summary>
		AdminSecurityRootType
		''' <summary>電力管理</summary>
		AdminPowerManageRootType
		''' <summary>スリープ設定</summary>
		AdminSleepSettingType
		''' <summary>週間設定</summary>
		AdminWeeklySettingType
		''' <summary>学習タイマー</summary>
		AdminLearningTimer
		''' <summary>稼動日設定</summary>
		AdminOperatingDaySettingType
		''' <summary>ネットワーク設定</summary>
		AdminNetworkRootType
		''' <summary>DNS設定</summary>
		AdminDnsType
		''' <summary>RAW 印刷設定</summary>
		AdminRawType
		''' <summary>IP フィルタリング設定(IPv4) (ルート)</summary>
		AdminIpFilterMainRootType
		''' <summary>IP フィルタリング設定(IPv4) (フィルタリング設定)</summary>
		AdminIpFilterRootType
		''' <summary>IP フィルタリング設定(IPv4) (Admission)</summary>
		AdminIpFilterAdmissionType
		''' <summary>IP フィルタリング設定(IPv4) (Rejection)</summary>
		AdminIpFilterRejectionType
		''' <summary>IP フィルタリング設定(IPv6) (フィルタリング設定)</summary>
		AdminIpv6FilterRootType
		''' <summary>IP フィルタリング設定(IPv6) (Admission)</summary>
		AdminIpv6FilterAdmissionType
		''' <summary>IP フィルタリング設定(IPv6) (Rejection)</summary>
		AdminIpv6FilterRejectionType
		''' <summary>パケットフィルタリング設定</summary>
		AdminPacketFilteringSetting
		''' <summary>NetWare 設定</summary>
		AdminNetWareType
		''' <summary>IPP 設定</summary>
		AdminIppType
		''' <summary>FTP 設定</summary>
		AdminFtpType
		''' <summary>SNMP 設定</summary>
		AdminSnmpType
		''' <summary>SMB 設定</summary>
		AdminSmbType
		''' <summary>AppleTalk 設定</summary>
		AdminAppleTalkType
		''' <summary>Bonjour 設定</summary>
		AdminBonjourType
		''' <summary>LDAP 設定(Global タブ)</summary>
		AdminLdapType
		''' <summary>LDAP1  設定(Server 1 タブ)</summary>
		AdminLdapServer1Type
		''' <summary>LDAP2  設定(Server 2 タブ)</summary>
		AdminLdapServer2Type
		''' <summary>LDAP3  設定(Server 3 タブ)</summary>
		AdminLdapServer3Type
		''' <summary>LDAP4  設定(Server 4 タブ)</summary>
		AdminLdapServer4Type
		''' <summary>LDAP5  設定(Server 5 タブ)</summary>
		AdminLdapServer5Type
		''' <summary>Email 設定(SMTPタブ)</summary>
		AdminEMailSmtpType
		''' <summary> E-Mail ｻｰﾊﾞｰ情報(Pop before SMTP) </summary>
		AdminEMailPopType
		''' <summary>ソケット通信設定</summary>
		AdminTcpSocketType
		''' <summary>時刻補正設定</summary>
		AdminTimeCompensationType
		''' <summary> All Group </summary>
		AdminAll
		''' <summary>認証方式とサーバー設定追加</summary>
		AuthModeServerType
		''' <summary>認証方式とサーバー設定 内部ノード</summary>
		AuthModeServerDetailType
		''' <summary>Network ファクス基本設定</summary>
		AdminNetworkFaxSettingType
		''' <summary>S/MIME 設定</summary>
		AdminSmimeSettingType
		''' <summary>E-mail送信基本設定</summary>
		AdminEmailSmtpSettingType
		''' <summary>参照グループ設定</summary>
		AdminReferenceGroupSettingType
		''' <summary>IPv6アドレス設定</summary>
		AdminIpV6AddressSettingType
		''' <summary>IPSec設定</summary>
		AdminIpSecSettingType
		''' <summary>WebDAVサーバ設定</summary>
		AdminWebDavServerSettingType
		''' <summary>WebDAV設定</summary>
		AdminWebDavSettingType
		''' <summary>WebService設定</summary>
		AdminWebServiceSettingType
		''' <summary>Print Service設定</summary>
		AdminPrintServiceSettingType
		''' <summary>Scan Service設定</summary>
		AdminScanServiceSettingType
		''' <summary>分割スキャン設定</summary>
		AdminDistributedScanSettingType
		''' <summary>Dpws拡張設定</summary>
		AdminDpwsExtensionType
		''' <summary>プロクシー設定1</summary>
		AdminProxySetting1
		''' <summary>プロクシー設定2</summary>
		AdminProxySetting2
		''' <summary>プロクシー設定3</summary>
		AdminProxySetting3
		'''<summary>SingleSignOn設定</summary>
		AdminSingleSignOnType
		'''<summary>BOX設定</summary>
		AdminBoxSettingType
		''' <summary>入出力用紙設定</summary>
		DeviceInOutputType
		''' <summary>機器情報</summary>
		AuthDeviceInfoType
		''' <summary>表示名称</summary>
		AddressPageName
		''' <summary>利用可能機能制限設定</summary>
		AuthProhibitionSetting
		''' <summary>LDAPサーバー</summary>
		AuthLdapServerSetting

		'------2013.10.3 認証機能追加 FROM HERE------------------------------
		''' <summary>PrintEasy 認証</summary>
		PrintEasyAuthentication
		'------2013.10.3 TO HERE----------------------------------------------
		'''<summary>パネル設定</summary>
		AdminPanelSettingType
		'''<summary>アプリケーションキー設定</summary>
		AdminAppKeySettingType
		'''<summary>ソフトキーコピー設定</summary>
		AdminSoftKeySettingType

		'''<summary>BOX一覧</summary>
		BoxList
		'''<summary>Android Panel Setting </summary>
		AndroidPanel
		''' <summary>FAX IP-FAX 送信認証</summary>
		AdminFaxSendAuthType
		''' <summary>アプリ登録</summary>
		RegApp
		''' <summary>アプリ登録一覧</summary>
		RegApp_List
		''' <summary>グループ1</summary>
		Group1
		''' <summary>グループ2</summary>
		Group2
		''' <summary>グループ3</summary>
		Group3
		''' <summary>グループ4</summary>
		Group4
		''' <summary>グループ5</summary>
		Group5
		''' <summary>グループ6</summary>
		Group6
		'''<summary>FaxMulti3</summary>
		AdminFaxMultiLine3Type
		'''<summary>FaxMulti4</summary>
		AdminFaxMultiLine4Type
		'''<summary>外部サーバー設定一覧</summary>
		ExtensionServerSetting
		''' <summary>テンプートアテステーション設定</summary>
		TempAttestationSetting

		'''<summary> [外部サーバー機能停止] グループ2</summary>
		ExtensionServerDown
		''' <summary>共通給紙設定</summary>
		AdminCommonPaperHandling

#If IT5PH42PLUGIN Then
		' IT5Ph42 adds the VLAN side of the address book and the users, and the server group lists.
		AddressRootTypeVLAN
		AddressSpeedDialTypeVLAN
		AddressGroupTypeVLAN
		AddressProgramTypeVLAN
		AuthRootTypeVLAN
		AuthUserTypeVLAN
		AuthDeviceInfoTypeVLAN
		AuthServerGroupInfo
		AuthSimpleServerGroupInfoList
		AuthSimpleServerGroupServerInfoList
		AuthICCServerGroupInfoList
		AuthICCServerGroupServerInfoList
#End If

	End Enum

#End Region

End Class
#If IT5PH42PLUGIN Then
End Namespace
#End If
