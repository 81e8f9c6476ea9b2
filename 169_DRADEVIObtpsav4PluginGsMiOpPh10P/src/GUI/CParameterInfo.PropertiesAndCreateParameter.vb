' Holds display settings and list-column layouts, builds the tables behind the function tree, and
' turns device setting codes into display text. CreateParameter fills three arrays of equal
' length, indexed by tree position: the node type, the localized label fetched through CResource,
' and an empty slot for the tree node. It then loads per-position PNG icons into a 32×32 ImageList
' that persists across calls. The column-collection and run-setting properties hold whatever
' callers assign. The Get... functions map a fixed set of edit flags or code strings to text
' stored in fields of the class and return an empty string for anything else, so those fields must
' be filled before the functions are used.
Imports System.Drawing
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl.CListView
Imports System.Security
Imports System.Runtime.InteropServices

Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.DataContainer.GsMiOpPh10PluginDataContainer


Namespace GUI

    Partial Public Class CParameterInfo

#Region "すべての初期化処理はここで"
        '''初期化処理はすべてここで行う.
#Region "Properties"


#Region "General Property"
        ''' <summary>
        ''' General display settings kept as raw strings and enums; this part declares them without
        ''' defaults, so each starts as Nothing or 0 until assigned.
        ''' </summary>
        Private myMacroFolderPath As String
        ''' <summary>
        ''' Both tab page dimensions start at 0 until something assigns them, so code sizing
        ''' controls from them must not assume a positive value.
        ''' </summary>
        Private myActualTabPageWidth As Integer
        Private myActualTabPageHeight As Integer

        ''' <summary>
        ''' The format fields hold pattern text, and the font and OS fields hold CEnumDefine values;
        ''' an enum field that has not been set holds the value 0.
        ''' </summary>
        Private myGeneralDateTimeFormat As String
        Private myGeneralAddressFormat As String
        Private myGeneralDateFormat As String
        Private myGeneralFontCode As CEnumDefine.EFontCode
        Private myGeneralOSType As CEnumDefine.EOSType

        '数字の多言語化対応   追加START
        Private myGeneralNumberFormat As String
        '数字の多言語化対応   追加END
#End Region


#Region "Address book property"

        ''' <summary>
        ''' The setter stores the passed collection as is, with no check, so Nothing is accepted and
        ''' a reader must allow for an unset layout.
        ''' </summary>
        Public Property ContentListColumn() As DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl.CListView.CListColumnCollection
            Get
                Return myContentListColumn
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl.CListView.CListColumnCollection)
                myContentListColumn = value
            End Set
        End Property

        ''' <summary>
        ''' Box list columns follow the same store-as-given rule as ContentListColumn; nothing ties
        ''' the two collections together.
        ''' </summary>
        Public Property BoxListColumn() As DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl.CListView.CListColumnCollection
            Get
                Return myBoxListColumn
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl.CListView.CListColumnCollection)
                myBoxListColumn = value
            End Set
        End Property
#End Region


#Region "Device Basic Info column property"

        ''' <summary>
        ''' Each of the device column properties below is an independent slot of the same type;
        ''' setting one never affects another.
        ''' </summary>
        Public Property DeviceBasicInfoColumn() As DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl.CListView.CListColumnCollection
            Get
                Return myDeviceBasicInfoColumn
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl.CListView.CListColumnCollection)
                myDeviceBasicInfoColumn = value
            End Set
        End Property
#End Region


#Region "DeviceLastAccessInfo column property"

        Public Property DeviceLastAccessInfoColumn() As DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl.CListView.CListColumnCollection
            Get
                Return myDeviceLastAccessInfoColumn
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl.CListView.CListColumnCollection)
                myDeviceLastAccessInfoColumn = value
            End Set
        End Property
#End Region


#Region "DeviceStatusInfo column property"

        Public Property DeviceStatusInfoColumn() As DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl.CListView.CListColumnCollection
            Get
                Return myDeviceStatusInfoColumn
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl.CListView.CListColumnCollection)
                myDeviceStatusInfoColumn = value
            End Set
        End Property
#End Region


#Region "DeviceOptionInfo column property"

        Public Property DeviceOptionInfoColumn() As DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl.CListView.CListColumnCollection
            Get
                Return myDeviceOptionInfoColumn
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl.CListView.CListColumnCollection)
                myDeviceOptionInfoColumn = value
            End Set
        End Property
#End Region


#Region "DeviceFWVersionInfo column property"

        Public Property DeviceFWVersionInfoColumn() As DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl.CListView.CListColumnCollection
            Get
                Return myDeviceFWVersionInfoColumn
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl.CListView.CListColumnCollection)
                myDeviceFWVersionInfoColumn = value
            End Set
        End Property
#End Region


#Region "DeviceCounterInfo column property"

        Public Property DeviceCounterInfoColumn() As DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl.CListView.CListColumnCollection
            Get
                Return myDeviceCounterInfoColumn
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl.CListView.CListColumnCollection)
                myDeviceCounterInfoColumn = value
            End Set
        End Property
#End Region

#Region "RunSetting column property"

        Public Property RunSettingColumn() As DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl.CListView.CListColumnCollection
            Get
                Return myRunSettingColumn
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl.CListView.CListColumnCollection)
                myRunSettingColumn = value
            End Set
        End Property
#End Region

#Region "DomainNameList column property"

        Public Property DomainNameListColumn() As DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl.CListView.CListColumnCollection
            Get
                Return myDomainNameListColumn
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl.CListView.CListColumnCollection)
                myDomainNameListColumn = value
            End Set
        End Property
#End Region

#Region "FingerVein column property"

        Public Property FingerVeinColumn() As DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl.CListView.CListColumnCollection
            Get
                Return myFingerVeinColumn
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl.CListView.CListColumnCollection)
                myFingerVeinColumn = value
            End Set
        End Property
#End Region

#Region "Admin Setting Property"

        ''' <summary>
        ''' No setter is offered, so this property lets callers test the admin-setting error state
        ''' but not change it.
        ''' </summary>
        Public ReadOnly Property AdminSettingOnError() As Boolean
            Get
                Return myAdminSettingOnError
            End Get
        End Property

        ''' <summary>
        ''' Returns myAdminSettingEdited, a different field from the one behind AdminSettingOnError,
        ''' so the two flags are independent and can be true at the same time.
        ''' </summary>
        Public ReadOnly Property AdminSettingOnEdited() As Boolean
            Get
                Return myAdminSettingEdited
            End Get
        End Property
#End Region

#Region "RunSetting property"

        ''' <summary>
        ''' Any integer is stored without a range check; 0 or a negative year is kept unchanged.
        ''' </summary>
        Public Property RunSettingDispYear() As Integer
            Get
                Return myRunSettingDispYear
            End Get
            Set(ByVal value As Integer)
                myRunSettingDispYear = value
            End Set
        End Property

        ''' <summary>
        ''' The month is also unchecked, so 0 or 13 is stored as given; building a date with New
        ''' DateTime(year, 13, 1) from these two values would throw, so consumers must validate
        ''' them.
        ''' </summary>
        Public Property RunSettingDispMonth() As Integer
            Get
                Return myRunSettingDispMonth
            End Get
            Set(ByVal value As Integer)
                myRunSettingDispMonth = value
            End Set
        End Property
#End Region

#End Region
#Region "All create parameter process"
        'Optionのサポートレベルごとにパラメータ設定
        Private Sub CreateParameter()
            ' Builds the tables the function tree relies on: FunctionValueArray gives the node
            ' type for each tree position, FunctionStringArray gives the label for the same
            ' position, and FunctionNodeArray gives an empty slot per position. All three share
            ' one upper bound, so index i refers to the same item in every array. Icon loading
            ' comes last, and its failures never end the method with an exception. picIcon is a
            ' PictureBox used only as a PNG loader; it is never shown and is disposed in the
            ' Finally block.
            Dim picIcon As System.Windows.Forms.PictureBox
            Dim strIconPath As String
            Dim intCnt4Icon As Integer

            ' ReDim without Preserve allocates 61 fresh slots (indexes 0 to 60) and drops any
            ' earlier contents. Every TreeItem_ constant used below must lie in that range, or its
            ' assignment throws IndexOutOfRangeException. Slots that are never assigned keep the
            ' enum value 0.
            ReDim FunctionValueArray(60)
            ' The first ten positions and position 22 use literal indexes, and the rest use
            ' TreeItem_ constants. The same indexes are reused for the labels below, so a new tree
            ' item needs an entry in both blocks at the same index.
            FunctionValueArray(0) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.DeviceInfoRootType
            FunctionValueArray(1) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.DeviceSystemType
            FunctionValueArray(2) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.DeviceInOutputType
            FunctionValueArray(3) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.DeviceCounterType
            FunctionValueArray(4) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AuthRootType
            FunctionValueArray(5) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AuthAccountType
            FunctionValueArray(6) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AuthUserType
            FunctionValueArray(7) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressRootType
            FunctionValueArray(8) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType
            FunctionValueArray(9) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressGroupType
            FunctionValueArray(TreeItem_ProgramKeySetting) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressProgramType
            FunctionValueArray(TreeItem_TitleSetting) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressTitleType
            FunctionValueArray(TreeItem_TextSetting) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressTextType
            FunctionValueArray(TreeItem_PrefixSetting) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType
            FunctionValueArray(TreeItem_BoxInfo) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.BoxRootType
            FunctionValueArray(TreeItem_AdminSetting) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminRootType
            FunctionValueArray(TreeItem_OnLineSupport) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminOnLineSupportType
            FunctionValueArray(TreeItem_Scan) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminScanType
            FunctionValueArray(TreeItem_FaxRoot) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminFaxRootType
            FunctionValueArray(TreeItem_FaxMultiLine) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminFaxMultiLineType
            FunctionValueArray(TreeItem_SecurityRoot) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminSecurityRootType
            FunctionValueArray(TreeItem_PowerManageRoot) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminPowerManageRootType
            ' The literal 22 is not tied to any TreeItem_ constant. If a constant used here also
            ' equals 22, the later assignment wins in both arrays, so this line and
            ' FunctionStringArray(22) must be kept in step.
            FunctionValueArray(22) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminSleepSettingType
            FunctionValueArray(TreeItem_WeeklySetting) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminWeeklySettingType
            FunctionValueArray(TreeItem_OperatingDaySetting) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminOperatingDaySettingType
            FunctionValueArray(TreeItem_NetworkRoot) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminNetworkRootType
            FunctionValueArray(TreeItem_Dns) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminDnsType
            FunctionValueArray(TreeItem_Raw) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminRawType
            FunctionValueArray(TreeItem_IpFilterRoot) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterRootType
            FunctionValueArray(TreeItem_IpFilterAdmission) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType
            FunctionValueArray(TreeItem_IpFilterRejection) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterRejectionType
            FunctionValueArray(TreeItem_NetWare) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminNetWareType
            FunctionValueArray(TreeItem_Ipp) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminIppType
            FunctionValueArray(TreeItem_Ftp) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminFtpType
            FunctionValueArray(TreeItem_Snmp) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminSnmpType
            FunctionValueArray(TreeItem_Smb) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminSmbType
            FunctionValueArray(TreeItem_AppleTalk) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminAppleTalkType
            FunctionValueArray(TreeItem_Bonjour) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminBonjourType
            FunctionValueArray(TreeItem_Ldap) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapType
            FunctionValueArray(TreeItem_LdapServer1) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer1Type
            FunctionValueArray(TreeItem_LdapServer2) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer2Type
            FunctionValueArray(TreeItem_LdapServer3) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer3Type
            FunctionValueArray(TreeItem_LdapServer4) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer4Type
            FunctionValueArray(TreeItem_LdapServer5) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer5Type
            FunctionValueArray(TreeItem_EMailSmtp) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminEMailSmtpType
            FunctionValueArray(TreeItem_EMailPop) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminEMailPopType
            FunctionValueArray(TreeItem_TcpSocket) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminTcpSocketType
            FunctionValueArray(TreeItem_TimeCompensation) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminTimeCompensationType
            FunctionValueArray(TreeItem_AuthModeServer) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AuthModeServerType
            FunctionValueArray(TreeItem_NetworkFaxSetting) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminNetworkFaxSettingType
            FunctionValueArray(TreeItem_SmimeSetting) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminSmimeSettingType
            FunctionValueArray(TreeItem_EmailSmtpSetting) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType
            FunctionValueArray(TreeItem_ReferenceGroupSetting) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType
            FunctionValueArray(TreeItem_IpV6AddressSetting) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType
            FunctionValueArray(TreeItem_IpSecSetting) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminIpSecSettingType
            FunctionValueArray(TreeItem_WebDavServerSetting) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminWebDavServerSettingType
            FunctionValueArray(TreeItem_WebDavSetting) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminWebDavSettingType
            FunctionValueArray(TreeItem_WebServiceSetting) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminWebServiceSettingType
            FunctionValueArray(TreeItem_PrintServiceSetting) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminPrintServiceSettingType
            FunctionValueArray(TreeItem_ScanServiceSetting) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminScanServiceSettingType
            FunctionValueArray(TreeItem_AuthDeviceInfo) = CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AuthDeviceInfoType

            ' Sized from UBound of the value array, so the label array always has the same 61
            ' slots. Each label is looked up by its resource key through CResource.GetResource,
            ' with the other two arguments passed as empty strings.
            ReDim FunctionStringArray(UBound(FunctionValueArray))
            FunctionStringArray(0) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_DeviceInfo", "", "")
            FunctionStringArray(1) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_SystemInfo", "", "")
            ' Index 2 is skipped here and its label is assigned further down; the order does not
            ' matter, because each statement writes only its own slot.
            FunctionStringArray(3) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_CounterInfo", "", "")
            FunctionStringArray(4) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_AuthSetting", "", "")
            FunctionStringArray(5) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_TrackSetting", "", "")
            FunctionStringArray(6) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_UserSetting", "", "")
            FunctionStringArray(7) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_AddressInfo", "", "")
            FunctionStringArray(8) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_AddressSetting", "", "")
            FunctionStringArray(9) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_GroupSetting", "", "")
            FunctionStringArray(TreeItem_ProgramKeySetting) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_ProgramKeySetting", "", "")
            FunctionStringArray(TreeItem_TitleSetting) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_TitleSetting", "", "")
            FunctionStringArray(TreeItem_TextSetting) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_TextSetting", "", "")
            FunctionStringArray(TreeItem_PrefixSetting) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_PrefixSetting", "", "")
            FunctionStringArray(TreeItem_BoxInfo) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_BoxInfo", "", "")
            FunctionStringArray(TreeItem_AdminSetting) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_AdminSetting", "", "")
            FunctionStringArray(TreeItem_OnLineSupport) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_OnLineSupport", "", "")
            FunctionStringArray(TreeItem_Scan) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_Scan", "", "")
            FunctionStringArray(TreeItem_FaxRoot) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_FaxRoot", "", "")
            FunctionStringArray(TreeItem_FaxMultiLine) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_FaxMultiLine", "", "")
            FunctionStringArray(TreeItem_SecurityRoot) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_SecurityRoot", "", "")
            FunctionStringArray(TreeItem_PowerManageRoot) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_PowerManageRoot", "", "")
            FunctionStringArray(22) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_SleepSetting", "", "")
            FunctionStringArray(TreeItem_WeeklySetting) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_WeeklySetting", "", "")
            FunctionStringArray(TreeItem_OperatingDaySetting) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_OperatingDaySetting", "", "")
            FunctionStringArray(TreeItem_NetworkRoot) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_NetworkRoot", "", "")
            FunctionStringArray(TreeItem_Dns) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_Dns", "", "")
            FunctionStringArray(TreeItem_Raw) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_Raw", "", "")
            FunctionStringArray(TreeItem_IpFilterRoot) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_IpFilterRoot", "", "")
            FunctionStringArray(TreeItem_IpFilterAdmission) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_IpFilterAdmission", "", "")
            FunctionStringArray(TreeItem_IpFilterRejection) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_IpFilterRejection", "", "")
            FunctionStringArray(TreeItem_NetWare) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_NetWare", "", "")
            FunctionStringArray(TreeItem_Ipp) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_Ipp", "", "")
            FunctionStringArray(TreeItem_Ftp) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_Ftp", "", "")
            FunctionStringArray(TreeItem_Snmp) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_Snmp", "", "")
            FunctionStringArray(TreeItem_Smb) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_Smb", "", "")
            FunctionStringArray(TreeItem_AppleTalk) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_AppleTalk", "", "")
            FunctionStringArray(TreeItem_Bonjour) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_Bonjour", "", "")
            FunctionStringArray(TreeItem_Ldap) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_Ldap", "", "")
            FunctionStringArray(TreeItem_LdapServer1) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_LdapServer1", "", "")
            FunctionStringArray(TreeItem_LdapServer2) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_LdapServer2", "", "")
            FunctionStringArray(TreeItem_LdapServer3) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_LdapServer3", "", "")
            FunctionStringArray(TreeItem_LdapServer4) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_LdapServer4", "", "")
            FunctionStringArray(TreeItem_LdapServer5) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_LdapServer5", "", "")
            FunctionStringArray(TreeItem_EMailSmtp) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_EMailSmtp", "", "")
            FunctionStringArray(TreeItem_EMailPop) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_EMailPop", "", "")
            FunctionStringArray(TreeItem_TcpSocket) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_TcpSocket", "", "")
            FunctionStringArray(TreeItem_TimeCompensation) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_TimeCompensation", "", "")
            FunctionStringArray(TreeItem_AuthModeServer) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_AuthModeServer", "", "")
            FunctionStringArray(TreeItem_NetworkFaxSetting) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_NetworkFaxSetting", "", "")
            FunctionStringArray(TreeItem_SmimeSetting) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_SmimeSetting", "", "")
            FunctionStringArray(TreeItem_EmailSmtpSetting) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_EmailSmtpSetting", "", "")
            FunctionStringArray(TreeItem_ReferenceGroupSetting) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_ReferenceGroupSetting", "", "")
            FunctionStringArray(TreeItem_IpV6AddressSetting) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_IpV6AddressSetting", "", "")
            FunctionStringArray(TreeItem_IpSecSetting) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_IpSecSetting", "", "")
            FunctionStringArray(TreeItem_WebDavServerSetting) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_WebDavServerSetting", "", "")
            FunctionStringArray(TreeItem_WebDavSetting) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_WebDavSetting", "", "")
            FunctionStringArray(TreeItem_WebServiceSetting) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_WebServiceSetting", "", "")
            FunctionStringArray(TreeItem_PrintServiceSetting) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_PrintServiceSetting", "", "")
            FunctionStringArray(TreeItem_ScanServiceSetting) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_ScanServiceSetting", "", "")
            ' Fills the index 2 label skipped above. Its key, TreeItem_InOutputDevice_Setting,
            ' does not repeat a constant name as most keys here do, so searches for this label
            ' land here rather than next to index 1.
            FunctionStringArray(2) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_InOutputDevice_Setting", "", "")
            FunctionStringArray(TreeItem_AuthDeviceInfo) = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CResource.GetResource("TreeItem_AuthDeviceInfo", "", "")
            ' A fresh array of Nothing references, one per tree position. No nodes are created
            ' here, so code that fills the tree must assign each slot before anything reads it.
            ReDim FunctionNodeArray(UBound(FunctionValueArray))

            strIconPath = ""
            ' アイコンをファイルから読み込む.
            picIcon = New System.Windows.Forms.PictureBox


            ' The image list is created only when absent and is kept afterwards; a later call adds
            ' its icons to the existing entries instead of replacing them.
            If (IconImageLst Is Nothing) Then
                IconImageLst = New ImageList()
                ' With ImageSize set to 32×32, the list scales every added icon to that size,
                ' whatever the PNG's own dimensions are.
                IconImageLst.ImageSize = New Size(32, 32)
            End If
            ' With the handle created, Add copies each image into the list, so the loaded image can
            ' be released after it is added.
            Dim listHandle As IntPtr = IconImageLst.Handle

            ' Any exception inside the loop, such as an unreadable PNG, ends the whole loop and is
            ' ignored; icons after the failing one are not added, while those before it stay in
            ' the list.
            Try

                ' Icons are looked up only for positions 1 through TreeItem_OperatingDaySetting;
                ' position 0 and any position above that bound get no icon from this loop.
                For intCnt4Icon = 1 To TreeItem_OperatingDaySetting
                    ' Example: with intCnt4Icon = 3 the path is myDataFolderPath followed by
                    ' Define\GsMiOpPh10Plugin\Icon\ID3.png, and the image is stored under the key
                    ' "3". myDataFolderPath is joined directly, with no separator added, so it
                    ' must end with a backslash.
                    strIconPath = myDataFolderPath & "Define\GsMiOpPh10Plugin\Icon\" & "ID" & intCnt4Icon.ToString & ".png"

                    ' A missing file is skipped silently and leaves no entry for that key, so
                    ' lookups by key must tolerate an absent icon.
                    If System.IO.File.Exists(strIconPath) = True Then
                        picIcon.Load(strIconPath)
                        IconImageLst.Images.Add(intCnt4Icon.ToString, picIcon.Image)
                        ' The image is detached from the box before it is disposed, so the box
                        ' never holds a disposed bitmap and the next Load starts from an empty
                        ' box.
                        Dim loadedImage As Image = picIcon.Image
                        picIcon.Image = Nothing
                        loadedImage.Dispose()
                    End If

                Next
            Catch ex As Exception
                'ファイル取得エラーは無視する
            Finally
                ' The box is released whether the loop finished or stopped on an exception.
                picIcon.Dispose()
                picIcon = Nothing
            End Try

        End Sub
#End Region

#Region "画面のステータス表示用文字を取得する"
        'StatusLabelに表示する内容の取得
        Public Function GetStatusMessage(ByVal objEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag) As String
            ' Edit flags map to fixed positions in myEditModeString: Appended 0, Modified 1,
            ' Deleted 2, Registered 4, OnError 5 and OnErrorDuplicate 6. Position 3 is never read
            ' here. The array must hold at least seven entries, or OnErrorDuplicate throws
            ' IndexOutOfRangeException.
            Select Case objEditFlag
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return myEditModeString(0)
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return myEditModeString(1)
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return myEditModeString(2)
                ' NotRegistered gives an empty status text, the same result as any flag not
                ' listed.
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return ""
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return myEditModeString(4)
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return myEditModeString(5)
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return myEditModeString(6)
                Case Else
                    Return ""
            End Select
        End Function

        '製本タイプ取得
        Public Function GetBookCopyTypeName(ByVal strType As String) As String

            ' Codes are compared as whole strings under the project's Option Compare setting,
            ' which is case-sensitive under the default Binary. Any other value, including
            ' Nothing, falls through to the empty string at the end.
            Select Case strType
                Case "Book"
                    Return myBookCopyTypeNameBook
                Case "Divide"
                    Return myBookCopyTypeNameDivide
                Case "FrontCover"
                    Return myBookCopyTypeNameFront
                Case "FrontRearCover"
                    Return myBookCopyTypeNameFrontRear
            End Select

            Return ""
        End Function

        '製本とじ方向取得
        Public Function GetBookCopyBindName(ByVal strBind As String) As String

            ' Only two codes are recognized; for example, "RightBind" returns
            ' myBookCopyBindNameRight while "Right" returns "".
            Select Case strBind
                Case "RightBind"
                    Return myBookCopyBindNameRight
                Case "LeftBind"
                    Return myBookCopyBindNameLeft
            End Select

            Return ""
        End Function

        'ページコピーとじ方向取得
        Public Function GetPageCopyBindName(ByVal strBind As String) As String

            ' Accepts the same code strings as GetBookCopyBindName but returns the page-copy
            ' names, so the two sets of fields can hold different text for the same binding code.
            Select Case strBind
                Case "LeftBind"
                    Return myPageCopyBindNameLeft
                Case "RightBind"
                    Return myPageCopyBindNameRight
            End Select

            Return ""
        End Function

        'とじ方向名取得
        Public Function GetBindDirectionName(ByVal strBindDirection As String, _
                                             ByVal enmSendGroupType As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.SendGroupType) As String


            ' Only "Left" and "Top" are recognized here; "Right" or "Bottom" give an empty string,
            ' unlike GetOrientationName, which handles all four sides.
            Select Case strBindDirection
                Case "Left"
                    Return myBindDirectionNameLeft
                Case "Top"
                    Return myBindDirectionNameTop
            End Select


            Return ""

        End Function

        '向き名取得
        Public Function GetOrientationName(ByVal strBindDirection As String) As String

            ' Whatever its name, the parameter carries an orientation code; each of the four sides
            ' maps to its own field, and anything else maps to "".
            Select Case strBindDirection
                Case "Top"
                    Return myDirectionNameTop
                Case "Bottom"
                    Return myDirectionNameBottom
                Case "Left"
                    Return myDirectionNameLeft
                Case "Right"
                    Return myDirectionNameRight
            End Select

            Return ""
        End Function

        '１ページ設定時の設定名称を取得する
        Public Function GetPageFormatSettingName(ByVal strPageFormat As String) As String

            ' "PerPage" and "AllPage" are the only recognized codes; a returned "" cannot be told
            ' apart from a field that holds an empty name.
            Select Case strPageFormat
                Case "PerPage"
                    Return myPerPage
                Case "AllPage"
                    Return myAllPage
            End Select

            Return ""
        End Function


#End Region

#End Region


    End Class
End Namespace
