' Keeps the column layouts for the plugin's list views, an admin-setting error flag, an
' admin-setting edited flag and a run-setting year and month, and builds the function tree tables.
' CreateParameter fills FunctionValueArray with node types by slot index. It then sizes
' FunctionStringArray and FunctionNodeArray to the same upper bound and fills the labels from
' resources at the same indices, so one slot number picks both a node type and its label. It also
' loads optional numbered PNG icons into the shared IconImageLst. The Get* functions map edit
' flags and device setting keywords to display strings held in fields, returning an empty string
' for anything they do not recognise.
Option Explicit On
Option Strict On

Imports System.IO

Imports DRADEVIO.bt.psa.v4.PluginInterface
Imports DRADEVIO.bt.psa.v4.PluginInterface.PluginMDI
Imports DRADEVIO.bt.psa.v4.PluginInterface.PluginCommon
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.MainControl
Namespace GUI
''' <summary>
''' CParameterInfo クラスです
''' パラメータ管理情報
''' </summary>
Partial Public Class CParameterInfo

#Region "client settings"

#Region "column info"

    ''' <summary>
    ''' ページ一覧表示項目コレクション
    ''' </summary>
    Public Property PageNameListColumn() As CListView.CListColumnCollection
        Get
            ' Returns whatever collection was last stored; until a setter runs, this is the
            ' field's initial value.
            Return myPageNameListColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            ' Stores the value as given with no Nothing check, so a caller can clear the layout by
            ' assigning Nothing and readers must handle that.
            myPageNameListColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' 利用制限一覧表示項目コレクション
    ''' </summary>
    Public Property ProhibitionListColumn() As CListView.CListColumnCollection
        Get
            ' Getter and setter only pass the backing field through; no validation or change
            ' notification happens here.
            Return myProhibitionListColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            ' As with the other column properties, assigning Nothing is accepted and is returned
            ' unchanged by the getter.
            myProhibitionListColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' 主体一覧表示項目コレクション
    ''' </summary>
    Public Property ContentListColumn() As CListView.CListColumnCollection
        Get
            ' Plain pass-through of the stored column collection.
            Return myContentListColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            myContentListColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' 文書ボックス一覧表示項目コレクション
    ''' </summary>
    Public Property BoxListColumn() As CListView.CListColumnCollection
        Get
            ' Plain pass-through; the value returned is the same one the setter last received.
            Return myBoxListColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            myBoxListColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' 機器情報(基本情報)表示項目コレクション
    ''' </summary>
    Public Property DeviceBasicInfoColumn() As CListView.CListColumnCollection
        Get
            ' Each device information section keeps its own collection, so changing one section's
            ' layout does not touch the others.
            Return myDeviceBasicInfoColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            myDeviceBasicInfoColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' 機器情報(最終アクセス情報)表示項目コレクション
    ''' </summary>
    Public Property DeviceLastAccessInfoColumn() As CListView.CListColumnCollection
        Get
            ' Pass-through getter for the last-access section layout.
            Return myDeviceLastAccessInfoColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            myDeviceLastAccessInfoColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' 機器情報(予約ステータス)表示項目コレクション
    ''' </summary>
    Public Property DeviceStatusInfoColumn() As CListView.CListColumnCollection
        Get
            ' Pass-through getter for the reservation status section layout.
            Return myDeviceStatusInfoColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            myDeviceStatusInfoColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' 機器情報(オプション)表示項目コレクション
    ''' </summary>
    Public Property DeviceOptionInfoColumn() As CListView.CListColumnCollection
        Get
            ' Pass-through getter for the option section layout.
            Return myDeviceOptionInfoColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            myDeviceOptionInfoColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' 機器情報(ファームウェア)表示項目コレクション
    ''' </summary>
    Public Property DeviceFWVersionInfoColumn() As CListView.CListColumnCollection
        Get
            ' Pass-through getter for the firmware section layout.
            Return myDeviceFWVersionInfoColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            myDeviceFWVersionInfoColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' 機器情報(カウンタ)表示項目コレクション
    ''' </summary>
    Public Property DeviceCounterInfoColumn() As CListView.CListColumnCollection
        Get
            ' Pass-through getter for the counter section layout.
            Return myDeviceCounterInfoColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            myDeviceCounterInfoColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' 機器情報(実行設定)表示項目コレクション
    ''' </summary>
    Public Property RunSettingColumn() As CListView.CListColumnCollection
        Get
            ' Pass-through getter for the run-setting list layout; the year and month shown with
            ' it are kept separately in RunSettingDispYear and RunSettingDispMonth.
            Return myRunSettingColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            myRunSettingColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' ドメイン名一覧表示項目コレクション
    ''' </summary>
    Public Property DomainNameListColumn() As CListView.CListColumnCollection
        Get
            ' Pass-through getter for the domain name list layout.
            Return myDomainNameListColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            myDomainNameListColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' 生体情報一覧表示項目コレクション
    ''' </summary>
    Public Property FingerVeinColumn() As CListView.CListColumnCollection
        Get
            ' Pass-through getter for the biometric list layout.
            Return myFingerVeinColumn
        End Get
        Set(ByVal Value As CListView.CListColumnCollection)
            myFingerVeinColumn = Value
        End Set
    End Property

#End Region

#Region "admin settin info"
    ''' <summary>
    ''' 管理設定エラーフラグ
    ''' </summary>
    Public ReadOnly Property AdminSettingOnError() As Boolean
        Get
            ' Read-only from outside, so only code inside the class can raise or clear this error
            ' flag.
            Return myAdminSettingOnError
        End Get
    End Property

    ''' <summary>
    ''' 管理設定編集中フラグ
    ''' </summary>
    Public ReadOnly Property AdminSettingOnEdited() As Boolean
        Get
            ' Exposes the myAdminSettingEdited field; the property name differs from the field
            ' name, but the value is the same flag, and it is read-only outside the class.
            Return myAdminSettingEdited
        End Get
    End Property

    ''' <summary>
    ''' 機器情報(実行設定)の年
    ''' </summary>
    Public Property RunSettingDispYear() As Integer
        Get
            ' Returns the stored year exactly as set; nothing here checks that it forms a valid
            ' date.
            Return myRunSettingDispYear
        End Get
        Set(ByVal Value As Integer)
            ' Any integer is accepted, including 0 or negative values; validation, if any, must
            ' happen in the caller.
            myRunSettingDispYear = Value
        End Set
    End Property

    ''' <summary>
    ''' 機器情報(実行設定)の月
    ''' </summary>
    Public Property RunSettingDispMonth() As Integer
        Get
            ' Returns the stored month exactly as set.
            Return myRunSettingDispMonth
        End Get
        Set(ByVal Value As Integer)
            ' No range check is made, so 0 or 13 is stored as is; code building a date from this
            ' value must reject such months itself.
            myRunSettingDispMonth = Value
        End Set
    End Property

#End Region

#End Region

#Region "CParameterInfo"
#Region "Method"
    ''' <summary>
    ''' Builds three parallel arrays indexed by tree slot: node types, display labels and a node
    ''' array sized to match. It also fills IconImageLst from icon files, and calling it again
    ''' rebuilds the arrays from scratch.
    ''' </summary>
    Private Sub CreateParameter()

        'ツリー情報作成
        Dim TreeInfoList(63) As CAmrPh10PluginTypes.FunctionTreeNodeType
        ' TreeInfoList(63) has 64 slots, 0 through 63. Slots are addressed partly by literal
        ' numbers (0 to 9 and 22) and partly by TreeItem_ constants, so every constant must lie in
        ' 0 to 63 or an IndexOutOfRangeException is thrown. Any slot left unassigned keeps the
        ' enum type's default value 0.
        TreeInfoList(0) = CAmrPh10PluginTypes.FunctionTreeNodeType.DeviceInfoRootType
        TreeInfoList(1) = CAmrPh10PluginTypes.FunctionTreeNodeType.DeviceSystemType
        TreeInfoList(2) = CAmrPh10PluginTypes.FunctionTreeNodeType.DeviceInOutputType
        TreeInfoList(3) = CAmrPh10PluginTypes.FunctionTreeNodeType.DeviceCounterType
        TreeInfoList(4) = CAmrPh10PluginTypes.FunctionTreeNodeType.AuthRootType
        TreeInfoList(5) = CAmrPh10PluginTypes.FunctionTreeNodeType.AuthAccountType
        TreeInfoList(6) = CAmrPh10PluginTypes.FunctionTreeNodeType.AuthUserType
        TreeInfoList(7) = CAmrPh10PluginTypes.FunctionTreeNodeType.AddressRootType
        TreeInfoList(8) = CAmrPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType
        TreeInfoList(9) = CAmrPh10PluginTypes.FunctionTreeNodeType.AddressGroupType
        ' From here the TreeItem_ constants choose the slot. If a constant shares its value with
        ' another index, the later assignment overwrites the earlier one.
        TreeInfoList(TreeItem_ProgramKeySetting) = CAmrPh10PluginTypes.FunctionTreeNodeType.AddressProgramType
        TreeInfoList(TreeItem_TitleSetting) = CAmrPh10PluginTypes.FunctionTreeNodeType.AddressTitleType
        TreeInfoList(TreeItem_TextSetting) = CAmrPh10PluginTypes.FunctionTreeNodeType.AddressTextType
        TreeInfoList(TreeItem_PrefixSetting) = CAmrPh10PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType
        TreeInfoList(TreeItem_BoxInfo) = CAmrPh10PluginTypes.FunctionTreeNodeType.BoxRootType
        TreeInfoList(TreeItem_AdminSetting) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminRootType
        TreeInfoList(TreeItem_OnLineSupport) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminOnLineSupportType
        TreeInfoList(TreeItem_Scan) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminScanType
        TreeInfoList(TreeItem_FaxRoot) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminFaxRootType
        TreeInfoList(TreeItem_FaxMultiLine) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminFaxMultiLineType
        TreeInfoList(TreeItem_SecurityRoot) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminSecurityRootType
        TreeInfoList(TreeItem_PowerManageRoot) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminPowerManageRootType
        ' Slot 22 is written by literal number rather than a constant; its label is likewise set
        ' at literal index 22 below, so the two must stay in step.
        TreeInfoList(22) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminSleepSettingType
        TreeInfoList(TreeItem_WeeklySetting) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminWeeklySettingType
        TreeInfoList(TreeItem_OperatingDaySetting) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminOperatingDaySettingType
        TreeInfoList(TreeItem_NetworkRoot) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminNetworkRootType
        TreeInfoList(TreeItem_Dns) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminDnsType
        TreeInfoList(TreeItem_Raw) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminRawType
        TreeInfoList(TreeItem_IpFilterRoot) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterRootType
        TreeInfoList(TreeItem_IpFilterAdmission) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType
        TreeInfoList(TreeItem_IpFilterRejection) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterRejectionType
        TreeInfoList(TreeItem_NetWare) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminNetWareType
        TreeInfoList(TreeItem_Ipp) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminIppType
        TreeInfoList(TreeItem_Ftp) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminFtpType
        TreeInfoList(TreeItem_Snmp) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminSnmpType
        TreeInfoList(TreeItem_Smb) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminSmbType
        TreeInfoList(TreeItem_AppleTalk) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminAppleTalkType
        TreeInfoList(TreeItem_Bonjour) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminBonjourType
        TreeInfoList(TreeItem_Ldap) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminLdapType
        TreeInfoList(TreeItem_LdapServer1) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer1Type
        TreeInfoList(TreeItem_LdapServer2) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer2Type
        TreeInfoList(TreeItem_LdapServer3) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer3Type
        TreeInfoList(TreeItem_LdapServer4) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer4Type
        TreeInfoList(TreeItem_LdapServer5) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer5Type
        TreeInfoList(TreeItem_EMailSmtp) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminEMailSmtpType
        TreeInfoList(TreeItem_EMailPop) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminEMailPopType
        TreeInfoList(TreeItem_TcpSocket) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminTcpSocketType
        TreeInfoList(TreeItem_TimeCompensation) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminTimeCompensationType
        TreeInfoList(TreeItem_AuthModeServer) = CAmrPh10PluginTypes.FunctionTreeNodeType.AuthModeServerType

        '１１機種対応
        TreeInfoList(TreeItem_NetworkFaxSetting) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminNetworkFaxSettingType
        TreeInfoList(TreeItem_SmimeSetting) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminSmimeSettingType
        TreeInfoList(TreeItem_EmailSmtpSetting) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType
        TreeInfoList(TreeItem_ReferenceGroupSetting) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType
        TreeInfoList(TreeItem_IpV6AddressSetting) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType
        TreeInfoList(TreeItem_IpSecSetting) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminIpSecSettingType
        TreeInfoList(TreeItem_WebDavServerSetting) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminWebDavServerSettingType
        TreeInfoList(TreeItem_WebDavSetting) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminWebDavSettingType
        TreeInfoList(TreeItem_WebServiceSetting) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminWebServiceSettingType
        TreeInfoList(TreeItem_PrintServiceSetting) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminPrintServiceSettingType
        TreeInfoList(TreeItem_ScanServiceSetting) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminScanServiceSettingType

        ' Added under the 13-model comment; these four slots are placed by their constants, not by
        ' the order of these lines.
        TreeInfoList(TreeItem_AuthDeviceInfo) = CAmrPh10PluginTypes.FunctionTreeNodeType.AuthDeviceInfoType
        TreeInfoList(TreeItem_PageNameSetting) = CAmrPh10PluginTypes.FunctionTreeNodeType.AddressPageName
        TreeInfoList(TreeItem_ProhibitionSetting) = CAmrPh10PluginTypes.FunctionTreeNodeType.AuthProhibitionSetting
        TreeInfoList(TreeItem_BoxSetting) = CAmrPh10PluginTypes.FunctionTreeNodeType.AdminBoxSettingType

        ' From here on, FunctionValueArray refers to the array built above; its upper bound drives
        ' the sizes of the other two arrays.
        Me.FunctionValueArray = TreeInfoList

        ' ReDim without Preserve discards any earlier labels and creates a new array with the same
        ' index range, for example 0 to 63 when the upper bound is 63. This keeps label slots
        ' aligned with node type slots.
        ReDim FunctionStringArray(UBound(FunctionValueArray))

        'ツリー文字列生成
        FunctionStringArray(0) = CResource.GetResource("TreeItem_DeviceInfo", "", "")         '機器情報
        ' Labels are fetched by resource key with two empty extra arguments. A slot that never
        ' receives a label stays Nothing, so display code must handle that.
        FunctionStringArray(1) = CResource.GetResource("TreeItem_SystemInfo", "", "")         'システム設定
        ' Slot 2 is skipped here and filled near the end of the method; because each slot is
        ' independent, the order of assignment does not matter.
        FunctionStringArray(3) = CResource.GetResource("TreeItem_CounterInfo", "", "")          'カウンタ
        FunctionStringArray(4) = CResource.GetResource("TreeItem_AuthSetting", "", "")          '認証情報
        FunctionStringArray(5) = CResource.GetResource("TreeItem_TrackSetting", "", "")        'アカウント追跡
        FunctionStringArray(6) = CResource.GetResource("TreeItem_UserSetting", "", "")          'ユーザー情報
        FunctionStringArray(7) = CResource.GetResource("TreeItem_AddressInfo", "", "")          '宛先情報
        FunctionStringArray(8) = CResource.GetResource("TreeItem_AddressSetting", "", "")    '短縮宛先
        FunctionStringArray(9) = CResource.GetResource("TreeItem_GroupSetting", "", "")        'グループ
        FunctionStringArray(TreeItem_ProgramKeySetting) = CResource.GetResource("TreeItem_ProgramKeySetting", "", "")  'プログラム
        ' Page name and prohibition labels are placed by their constants, not by their position in
        ' this sequence.
        FunctionStringArray(TreeItem_PageNameSetting) = CResource.GetResource("TreeItem_PageNameSetting", "", "")
        FunctionStringArray(TreeItem_ProhibitionSetting) = CResource.GetResource("TreeItem_ProhibitionSetting", "", "")
        FunctionStringArray(TreeItem_TitleSetting) = CResource.GetResource("TreeItem_TitleSetting", "", "")
        FunctionStringArray(TreeItem_TextSetting) = CResource.GetResource("TreeItem_TextSetting", "", "")
        FunctionStringArray(TreeItem_PrefixSetting) = CResource.GetResource("TreeItem_PrefixSetting", "", "")
        FunctionStringArray(TreeItem_BoxInfo) = CResource.GetResource("TreeItem_BoxInfo", "", "")                   '文書ボックス
        FunctionStringArray(TreeItem_AdminSetting) = CResource.GetResource("TreeItem_AdminSetting", "", "")         '管理設定
        FunctionStringArray(TreeItem_OnLineSupport) = CResource.GetResource("TreeItem_OnLineSupport", "", "")          'オンライン保守診断
        FunctionStringArray(TreeItem_Scan) = CResource.GetResource("TreeItem_Scan", "", "")                         'スキャン
        FunctionStringArray(TreeItem_FaxRoot) = CResource.GetResource("TreeItem_FaxRoot", "", "")          'FAX
        FunctionStringArray(TreeItem_FaxMultiLine) = CResource.GetResource("TreeItem_FaxMultiLine", "", "")             '複数回線
        FunctionStringArray(TreeItem_SecurityRoot) = CResource.GetResource("TreeItem_SecurityRoot", "", "")         'セキュリティ
        FunctionStringArray(TreeItem_PowerManageRoot) = CResource.GetResource("TreeItem_PowerManageRoot", "", "")   '電源管理
        ' The literal 22 here matches the literal 22 used for AdminSleepSettingType above.
        FunctionStringArray(22) = CResource.GetResource("TreeItem_SleepSetting", "", "")          'スリープレベル設定
        FunctionStringArray(TreeItem_WeeklySetting) = CResource.GetResource("TreeItem_WeeklySetting", "", "")          '曜日別設定
        FunctionStringArray(TreeItem_OperatingDaySetting) = CResource.GetResource("TreeItem_OperatingDaySetting", "", "")          '稼動日/休業日
        FunctionStringArray(TreeItem_NetworkRoot) = CResource.GetResource("TreeItem_NetworkRoot", "", "")          'ネットワーク接続設定
        FunctionStringArray(TreeItem_Dns) = CResource.GetResource("TreeItem_Dns", "", "")                     'DNS設定
        FunctionStringArray(TreeItem_Raw) = CResource.GetResource("TreeItem_Raw", "", "")                     'ローデータ印刷設定
        ' The root, admission and rejection filter entries each get their own slot and label, as
        ' with the node types above.
        FunctionStringArray(TreeItem_IpFilterRoot) = CResource.GetResource("TreeItem_IpFilterRoot", "", "")            'IPフィルタリング設定 Admission受信制限設定 Rejection拒否制限設定
        FunctionStringArray(TreeItem_IpFilterAdmission) = CResource.GetResource("TreeItem_IpFilterAdmission", "", "")
        FunctionStringArray(TreeItem_IpFilterRejection) = CResource.GetResource("TreeItem_IpFilterRejection", "", "")
        FunctionStringArray(TreeItem_NetWare) = CResource.GetResource("TreeItem_NetWare", "", "")                     'Netware設定
        FunctionStringArray(TreeItem_Ipp) = CResource.GetResource("TreeItem_Ipp", "", "")                             'IPP設定
        FunctionStringArray(TreeItem_Ftp) = CResource.GetResource("TreeItem_Ftp", "", "")                             'FTP設定
        FunctionStringArray(TreeItem_Snmp) = CResource.GetResource("TreeItem_Snmp", "", "")                           'Snmp設定
        FunctionStringArray(TreeItem_Smb) = CResource.GetResource("TreeItem_Smb", "", "")                             'Smb設定
        FunctionStringArray(TreeItem_AppleTalk) = CResource.GetResource("TreeItem_AppleTalk", "", "")                 'AppleTalk設定
        FunctionStringArray(TreeItem_Bonjour) = CResource.GetResource("TreeItem_Bonjour", "", "")                             'Bonjour設定
        FunctionStringArray(TreeItem_Ldap) = CResource.GetResource("TreeItem_Ldap", "", "")                           'LDAP設定
        ' The five LDAP server entries use one constant and one resource key each, so adding a
        ' server means adding a node type, a constant and a label together.
        FunctionStringArray(TreeItem_LdapServer1) = CResource.GetResource("TreeItem_LdapServer1", "", "")             '(Server1)
        FunctionStringArray(TreeItem_LdapServer2) = CResource.GetResource("TreeItem_LdapServer2", "", "")             '(Server2)
        FunctionStringArray(TreeItem_LdapServer3) = CResource.GetResource("TreeItem_LdapServer3", "", "")             '(Server3)
        FunctionStringArray(TreeItem_LdapServer4) = CResource.GetResource("TreeItem_LdapServer4", "", "")             '(Server4)
        FunctionStringArray(TreeItem_LdapServer5) = CResource.GetResource("TreeItem_LdapServer5", "", "")             '(Server5)
        FunctionStringArray(TreeItem_EMailSmtp) = CResource.GetResource("TreeItem_EMailSmtp", "", "")                 'EメールSMTP設定
        FunctionStringArray(TreeItem_EMailPop) = CResource.GetResource("TreeItem_EMailPop", "", "")                   'EメールPOP設定
        FunctionStringArray(TreeItem_TcpSocket) = CResource.GetResource("TreeItem_TcpSocket", "", "")                 'TCP Socket設定
        FunctionStringArray(TreeItem_TimeCompensation) = CResource.GetResource("TreeItem_TimeCompensation", "", "")             '時刻補正設定
        FunctionStringArray(TreeItem_AuthModeServer) = CResource.GetResource("TreeItem_AuthModeServer", "", "")               '外部サーバー認証設定

#Region "１１機種対応"
        ' Labels for the 11-model entries, each written at the slot of the node type set with the
        ' same constant.
        FunctionStringArray(TreeItem_NetworkFaxSetting) = CResource.GetResource("TreeItem_NetworkFaxSetting", "", "")
        FunctionStringArray(TreeItem_SmimeSetting) = CResource.GetResource("TreeItem_SmimeSetting", "", "")
        FunctionStringArray(TreeItem_EmailSmtpSetting) = CResource.GetResource("TreeItem_EmailSmtpSetting", "", "")
        FunctionStringArray(TreeItem_ReferenceGroupSetting) = CResource.GetResource("TreeItem_ReferenceGroupSetting", "", "")
        FunctionStringArray(TreeItem_IpV6AddressSetting) = CResource.GetResource("TreeItem_IpV6AddressSetting", "", "")
        FunctionStringArray(TreeItem_IpSecSetting) = CResource.GetResource("TreeItem_IpSecSetting", "", "")
        FunctionStringArray(TreeItem_WebDavServerSetting) = CResource.GetResource("TreeItem_WebDavServerSetting", "", "")
        FunctionStringArray(TreeItem_WebDavSetting) = CResource.GetResource("TreeItem_WebDavSetting", "", "")
        FunctionStringArray(TreeItem_WebServiceSetting) = CResource.GetResource("TreeItem_WebServiceSetting", "", "")
        FunctionStringArray(TreeItem_PrintServiceSetting) = CResource.GetResource("TreeItem_PrintServiceSetting", "", "")
        FunctionStringArray(TreeItem_ScanServiceSetting) = CResource.GetResource("TreeItem_ScanServiceSetting", "", "")
#End Region
        ' Label for slot 2, whose node type is DeviceInOutputType.
        FunctionStringArray(2) = CResource.GetResource("TreeItem_InOutputDevice_Setting", "", "") '入出力装置設定の文字列を追加

        '１３機種対応
        FunctionStringArray(TreeItem_AuthDeviceInfo) = CResource.GetResource("TreeItem_AuthDeviceInfo", "", "")         '機器情報

        ' The resource key "TreeItem_Box_Setting" is spelled differently from the constant
        ' TreeItem_BoxSetting; renaming either one must keep the resource key as it is.
        FunctionStringArray(TreeItem_BoxSetting) = CResource.GetResource("TreeItem_Box_Setting", "", "")

#Region "アイコン生成"
        ' Sized to match the other two arrays but not filled here, so every element starts as
        ' Nothing until it is assigned.
        ReDim FunctionNodeArray(UBound(FunctionValueArray))

        ' Reassigned on each loop pass to the candidate icon path.
        Dim sIconImageFilePath As String = "" '新機能アイコンの絶対パスを設定
        ' A single PictureBox is reused to load every icon file; each load replaces its Image
        ' before that image is added to the list.
        Dim picIconPicterBox As New System.Windows.Forms.PictureBox

        ' The ImageList is created only when absent, so a repeated call to this method adds images
        ' to the existing list instead of starting a new one.
        If IconImageLst Is Nothing Then
            IconImageLst = New ImageList()
            ' The icon size in pixels is taken from the value of TreeItem_AuthModeServer for both
            ' width and height. ImageList accepts only 1 to 256, and this line sits outside the
            ' Try, so an out-of-range value would throw from here.
            IconImageLst.ImageSize = New Size(TreeItem_AuthModeServer, TreeItem_AuthModeServer)
        End If

        ' Any exception while loading icons is swallowed. Icons added before the failure stay in
        ' the list and the rest of the loop is skipped.
        Try

            '1から16機種毎に追加する事が必要です
            Dim cnt As Integer = 0
            ' Runs from 1 up to and including the value of TreeItem_OperatingDaySetting, so index
            ' 0 is never tried. The path is the data folder plus "Define\AmrPh10Plugin\Icon\ID",
            ' the number and ".png"; for cnt = 3 that gives "...Icon\ID3.png". This requires
            ' myDataFolderPath to end with a path separator.
            For cnt = 1 To TreeItem_OperatingDaySetting
                sIconImageFilePath = myDataFolderPath & "Define\AmrPh10Plugin\Icon\ID" & cnt.ToString & ".png"
                ' Missing files are skipped quietly, so some numbers may have no icon; lookups
                ' must use the key rather than assume a position in the list.
                If File.Exists(sIconImageFilePath) Then
                    picIconPicterBox.Load(sIconImageFilePath)
                    ' The image is stored under the loop number as a string key, for example "3",
                    ' which ties the icon to the tree slot of the same number.
                    IconImageLst.Images.Add(cnt.ToString, picIconPicterBox.Image)
                End If
            Next

        Catch ex As Exception

        Finally

            ' The Finally block runs whether or not loading failed, and here it only drops the
            ' local reference to the PictureBox.
            picIconPicterBox = Nothing


        End Try

#End Region

    End Sub

    ''' <summary>
    ''' 編集状態の表示文字列を取得します
    ''' </summary>
    Public Function GetStatusMessage(ByVal objEditFlag As CEnumDefine.EEditFlag) As String
        ' Maps an edit flag to a fixed index in myEditModeString, for example Modified to index 1
        ' and OnErrorDuplicate to index 6. The array therefore needs at least 7 entries, and index
        ' 3 is never read.
        Select Case objEditFlag
            Case CEnumDefine.EEditFlag.Appended
                Return myEditModeString(0)
            Case CEnumDefine.EEditFlag.Modified
                Return myEditModeString(1)
            Case CEnumDefine.EEditFlag.Deleted
                Return myEditModeString(2)
            Case CEnumDefine.EEditFlag.NotRegistered
                ' NotRegistered bypasses the string table and returns an empty string directly.
                Return ""
            Case CEnumDefine.EEditFlag.Registered
                Return myEditModeString(4)
            Case CEnumDefine.EEditFlag.OnError
                Return myEditModeString(5)
            Case CEnumDefine.EEditFlag.OnErrorDuplicate
                Return myEditModeString(6)
            ' Any other flag value, including one not listed here, yields an empty string rather
            ' than an error.
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' 製本コピー種別の表示名を取得します
    ''' </summary>
    Public Function GetBookCopyTypeName(ByVal strType As String) As String
        ' Only the four exact keywords "Book", "Divide", "FrontCover" and "FrontRearCover" map to
        ' names; anything else, including Nothing, returns an empty string.
        Select Case strType
            Case "Book"
                Return myBookCopyTypeNameBook
            Case "Divide"
                Return myBookCopyTypeNameDivide
            Case "FrontCover"
                Return myBookCopyTypeNameFront
            Case "FrontRearCover"
                Return myBookCopyTypeNameFrontRear
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' 製本コピー綴じ方向の表示名を取得します
    ''' </summary>
    Public Function GetBookCopyBindName(ByVal strBind As String) As String
        ' Recognises "RightBind" and "LeftBind" only and returns the booklet copy direction names;
        ' other input returns an empty string.
        Select Case strBind
            Case "RightBind"
                Return myBookCopyBindNameRight
            Case "LeftBind"
                Return myBookCopyBindNameLeft
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' ページ連写綴じ方向の表示名を取得します
    ''' </summary>
    Public Function GetPageCopyBindName(ByVal strBind As String) As String
        ' Uses the same keywords as GetBookCopyBindName but returns the page copy names held in
        ' separate fields, so the two can show different text.
        Select Case strBind
            Case "LeftBind"
                Return myPageCopyBindNameLeft
            Case "RightBind"
                Return myPageCopyBindNameRight
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' 綴じ方向の表示名を取得します
    ''' </summary>
    Public Function GetBindDirectionName(ByVal strBindDirection As String, ByVal enmSendGroupType As CEnumDefine.SendGroupType) As String
        ' The result depends only on strBindDirection: "Left" and "Top" map to names, and any
        ' other value returns an empty string.
        Select Case strBindDirection
            Case "Left"
                Return myBindDirectionNameLeft
            Case "Top"
                Return myBindDirectionNameTop
            Case Else
                Return ""
        End Select
    End Function

#End Region

#End Region
End Class
End Namespace
