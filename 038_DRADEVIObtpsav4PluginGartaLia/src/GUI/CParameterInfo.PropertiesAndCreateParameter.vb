' Holds the column-header collections for the settings and device-information list screens, flags
' reporting parameter errors and unsaved edits, and the year and month list indices for the
' job-history screen. CreateParameter builds the function tree definition: an ordered array of
' node types, parallel arrays of the same length for per-node error flags, edit flags, labels and
' node objects, and an icon ImageList loaded from the data folder. All of these arrays are matched
' by position, so an index means the same node in each of them. The remaining functions map
' edit-state flags and copy-type or binding strings to display text held in class fields, and
' return an empty string for any value they do not recognise.
Imports System.IO
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library

Namespace GUI
    Partial Public Class CParameterInfo
        ''' <summary>個人別機能設定情報（プレフィクス・サフィックス）一覧画面見出し</summary>
        Property PrefixSuffixListColumn() As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection
            Get
                Return myPrefixSuffixListColumn
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection)
                myPrefixSuffixListColumn = value
            End Set
        End Property

        ''' <summary>個人別機能設定情報（件名）一覧画面見出し</summary>
        Property SubjectListColumn() As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection
            Get
                Return mySubjectListColumn
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection)
                mySubjectListColumn = value
            End Set
        End Property

        ''' <summary>個人別機能設定情報（ページ名）一覧画面見出し</summary>
        Property PageNameListColumn() As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection
            Get
                Return myPageNameListColumn
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection)
                myPageNameListColumn = value
            End Set
        End Property

        ''' <summary>個人別機能禁止設定情報 一覧画面見出し</summary>
        Property ProhibitionListColumn() As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection
            Get
                Return myProhibitionListColumn
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection)
                myProhibitionListColumn = value
            End Set
        End Property

        ''' <summary>個人別機能設定（件名・ページ名） 一覧画面見出し</summary>
        Property ContentListColumn() As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection
            Get
                Return myContentListColumn
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection)
                myContentListColumn = value
            End Set
        End Property

        ''' <summary>管理者[ID125]　用途別BOX設定画面の見出し</summary>
        Property BoxListColumn() As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection
            Get
                Return myBoxListColumn
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection)
                myBoxListColumn = value
            End Set
        End Property

        ''' <summary>機器情報　基本情報見出し</summary>
        Property DeviceBasicInfoColumn() As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection
            Get
                Return myDeviceBasicInfoColumn
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection)
                myDeviceBasicInfoColumn = value
            End Set
        End Property

        ''' <summary>機器情報　最終アクセス情報見出し</summary>
        Property DeviceLastAccessInfoColumn() As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection
            Get
                Return myDeviceLastAccessInfoColumn
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection)
                myDeviceLastAccessInfoColumn = value
            End Set
        End Property

        ''' <summary>機器情報　機器状態見出し</summary>
        Property DeviceStatusInfoColumn() As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection
            Get
                Return myDeviceStatusInfoColumn
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection)
                myDeviceStatusInfoColumn = value
            End Set
        End Property

        ''' <summary>機器情報　オプション情報見出し</summary>
        Property DeviceOptionInfoColumn() As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection
            Get
                Return myDeviceOptionInfoColumn
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection)
                myDeviceOptionInfoColumn = value
            End Set
        End Property

        ''' <summary>機器情報　ファームウェアバージョン情報見出し</summary>
        Property DeviceFWVersionInfoColumn() As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection
            Get
                Return myDeviceFWVersionInfoColumn
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection)
                myDeviceFWVersionInfoColumn = value
            End Set
        End Property

        ''' <summary>機器情報　カウンタ情報見出し</summary>
        Property DeviceCounterInfoColumn() As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection
            Get
                Return myDeviceCounterInfoColumn
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection)
                myDeviceCounterInfoColumn = value
            End Set
        End Property

        ''' <summary>機器情報　ジョブ履歴見出し</summary>
        Property RunSettingColumn() As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection
            Get
                Return myRunSettingColumn
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection)
                myRunSettingColumn = value
            End Set
        End Property

        ''' <summary>管理者[ID51]　ドメイン名（ユーザー認証連動）一覧画面見出し</summary>
        Property DomainNameListColumn() As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection
            Get
                Return myDomainNameListColumn
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection)
                myDomainNameListColumn = value
            End Set
        End Property

        '--------------------------------------184 ADD START--------------------------------------
        ''' <summary>個人別機能禁止設定 - 指静脈の機能禁止設定情報 一覧画面見出し</summary>
        Property FingerVeinColumn() As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection
            Get
                Return myFingerVeinColumn
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView.CListColumnCollection)
                myFingerVeinColumn = value
            End Set
        End Property
        '--------------------------------------184 ADD E N D--------------------------------------

        ''' <summary> exeからのパラメータエラーステータス</summary>
        ReadOnly Property AdminSettingOnError() As Boolean
            Get
                ' Callers can only read this flag; it changes only when code inside the class
                ' assigns the backing field.
                Return myAdminSettingOnError
            End Get
        End Property

        ''' <summary> 設定変更の有無</summary>
        ReadOnly Property AdminSettingOnEdited() As Boolean
            Get
                ' Read-only to callers like AdminSettingOnError; the backing field is named
                ' myAdminSettingEdited, not myAdminSettingOnEdited, so search for that name when
                ' tracing where it is set.
                Return myAdminSettingEdited
            End Get
        End Property

        ''' <summary> 管理者-ジョブ 履歴設定の表示年選択一覧のインデックス</summary>
        Property RunSettingDispYear() As Integer
            Get
                ' Stores any integer without a range check. A caller that uses this as an index
                ' into the year selection list must make sure it is within that list's bounds.
                Return myRunSettingDispYear
            End Get
            Set(ByVal value As Integer)
                myRunSettingDispYear = value
            End Set
        End Property

        ''' <summary> 管理者-ジョブ 履歴設定の表示月選択一覧のインデックス</summary>
        Property RunSettingDispMonth() As Integer
            Get
                ' Like RunSettingDispYear, this stores any integer unchecked, so the caller must
                ' keep it within the bounds of the month selection list.
                Return myRunSettingDispMonth
            End Get
            Set(ByVal value As Integer)
                myRunSettingDispMonth = value
            End Set
        End Property

        ''' <summary>共通定義：選択したノードは">セキュリティー"かを示すフラグ</summary>
        Public Property IsSelectSsfc() As Boolean
            Get
                ' Plain get/set flag with no side effects; setting it does not change the tree
                ' selection itself.
                Return myIsSelectSsfc
            End Get
            Set(ByVal value As Boolean)
                myIsSelectSsfc = value
            End Set
        End Property

        ''' <summary>
        ''' 全種データ作成処理
        ''' </summary>
        ''' <remarks>プラグイン開始後に初期化が必要なデータを作成します。</remarks>
        Private Sub CreateParameter()
            ' The order of this array is the contract for the whole tree. Each position is the
            ' index used by myIsErrorNode, myIsEditedNode, FunctionStringArray and
            ' FunctionNodeArray. It holds 64 entries, positions 0 to 63, ending with
            ' AdminBoxSettingType at 63. Inserting an entry in the middle shifts every later
            ' index.
            Dim FunctionValueArrayBuf As CGartaLiaTypes.FunctionTreeNodeType()
            FunctionValueArrayBuf = New CGartaLiaTypes.FunctionTreeNodeType() {
            CGartaLiaTypes.FunctionTreeNodeType.DeviceInfoRootType, CGartaLiaTypes.FunctionTreeNodeType.DeviceSystemType, _
            CGartaLiaTypes.FunctionTreeNodeType.DeviceInOutputType, CGartaLiaTypes.FunctionTreeNodeType.DeviceCounterType, _
            CGartaLiaTypes.FunctionTreeNodeType.AuthRootType, CGartaLiaTypes.FunctionTreeNodeType.AuthAccountType, _
            CGartaLiaTypes.FunctionTreeNodeType.AuthUserType, CGartaLiaTypes.FunctionTreeNodeType.AddressRootType, _
            CGartaLiaTypes.FunctionTreeNodeType.AddressSpeedDialType, CGartaLiaTypes.FunctionTreeNodeType.AddressGroupType, _
            CGartaLiaTypes.FunctionTreeNodeType.AddressProgramType, CGartaLiaTypes.FunctionTreeNodeType.AddressTitleType, _
            CGartaLiaTypes.FunctionTreeNodeType.AddressTextType, CGartaLiaTypes.FunctionTreeNodeType.AddressPrefixSuffixType, _
            CGartaLiaTypes.FunctionTreeNodeType.BoxRootType, CGartaLiaTypes.FunctionTreeNodeType.AdminRootType, _
            CGartaLiaTypes.FunctionTreeNodeType.AdminOnLineSupportType, CGartaLiaTypes.FunctionTreeNodeType.AdminScanType, _
            CGartaLiaTypes.FunctionTreeNodeType.AdminFaxRootType, CGartaLiaTypes.FunctionTreeNodeType.AdminFaxMultiLineType, _
            CGartaLiaTypes.FunctionTreeNodeType.AdminSecurityRootType, CGartaLiaTypes.FunctionTreeNodeType.AdminPowerManageRootType, _
            CGartaLiaTypes.FunctionTreeNodeType.AdminSleepSettingType, CGartaLiaTypes.FunctionTreeNodeType.AdminWeeklySettingType, _
            CGartaLiaTypes.FunctionTreeNodeType.AdminOperatingDaySettingType, CGartaLiaTypes.FunctionTreeNodeType.AdminNetworkRootType, _
            CGartaLiaTypes.FunctionTreeNodeType.AdminDnsType, CGartaLiaTypes.FunctionTreeNodeType.AdminRawType, _
            CGartaLiaTypes.FunctionTreeNodeType.AdminIpFilterRootType, CGartaLiaTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType, _
            CGartaLiaTypes.FunctionTreeNodeType.AdminIpFilterRejectionType, CGartaLiaTypes.FunctionTreeNodeType.AdminNetWareType, _
            CGartaLiaTypes.FunctionTreeNodeType.AdminIppType, CGartaLiaTypes.FunctionTreeNodeType.AdminFtpType, _
            CGartaLiaTypes.FunctionTreeNodeType.AdminSnmpType, CGartaLiaTypes.FunctionTreeNodeType.AdminSmbType, _
            CGartaLiaTypes.FunctionTreeNodeType.AdminAppleTalkType, CGartaLiaTypes.FunctionTreeNodeType.AdminBonjourType, _
            CGartaLiaTypes.FunctionTreeNodeType.AdminLdapType, CGartaLiaTypes.FunctionTreeNodeType.AdminLdapServer1Type, _
            CGartaLiaTypes.FunctionTreeNodeType.AdminLdapServer2Type, CGartaLiaTypes.FunctionTreeNodeType.AdminLdapServer3Type, _
            CGartaLiaTypes.FunctionTreeNodeType.AdminLdapServer4Type, CGartaLiaTypes.FunctionTreeNodeType.AdminLdapServer5Type, _
            CGartaLiaTypes.FunctionTreeNodeType.AdminEMailSmtpType, CGartaLiaTypes.FunctionTreeNodeType.AdminEMailPopType, _
            CGartaLiaTypes.FunctionTreeNodeType.AdminTcpSocketType, CGartaLiaTypes.FunctionTreeNodeType.AdminTimeCompensationType, _
            CGartaLiaTypes.FunctionTreeNodeType.AuthModeServerType, CGartaLiaTypes.FunctionTreeNodeType.AdminNetworkFaxSettingType, _
            CGartaLiaTypes.FunctionTreeNodeType.AdminSmimeSettingType, CGartaLiaTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType, _
            CGartaLiaTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType, CGartaLiaTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType, _
            CGartaLiaTypes.FunctionTreeNodeType.AdminIpSecSettingType, CGartaLiaTypes.FunctionTreeNodeType.AdminWebDavServerSettingType, _
            CGartaLiaTypes.FunctionTreeNodeType.AdminWebDavSettingType, CGartaLiaTypes.FunctionTreeNodeType.AdminWebServiceSettingType, _
            CGartaLiaTypes.FunctionTreeNodeType.AdminPrintServiceSettingType, CGartaLiaTypes.FunctionTreeNodeType.AdminScanServiceSettingType, _
            CGartaLiaTypes.FunctionTreeNodeType.AuthDeviceInfoType, _
            CGartaLiaTypes.FunctionTreeNodeType.AddressPageName, _
            CGartaLiaTypes.FunctionTreeNodeType.AuthProhibitionSetting, _
            CGartaLiaTypes.FunctionTreeNodeType.AdminBoxSettingType}
            ' The array is assigned only after it is fully built, so FunctionValueArray is never
            ' seen half-filled. Its upper bound then sizes every parallel array below.
            FunctionValueArray = FunctionValueArrayBuf
            ' ReDim without Preserve replaces the arrays, so calling CreateParameter again resets
            ' every error and edit flag to its default. With 64 node types, UBound is 63 and each
            ' array gets 64 elements.
            ReDim myIsErrorNode(UBound(FunctionValueArray))
            ReDim myIsEditedNode(UBound(FunctionValueArray))

            'メニュー表示文言作成
            ReDim FunctionStringArray(UBound(FunctionValueArray))
            FunctionStringArray(0) = CResource.GetResource("TreeItem_DeviceInfo", "", "")
            FunctionStringArray(1) = CResource.GetResource("TreeItem_SystemInfo", "", "")
            ' Index 2 (DeviceInOutputType) is skipped here and filled further down. Until then its
            ' slot holds no label.
            FunctionStringArray(3) = CResource.GetResource("TreeItem_CounterInfo", "", "")
            FunctionStringArray(4) = CResource.GetResource("TreeItem_AuthSetting", "", "")
            FunctionStringArray(5) = CResource.GetResource("TreeItem_TrackSetting", "", "")
            FunctionStringArray(6) = CResource.GetResource("TreeItem_UserSetting", "", "")
            FunctionStringArray(7) = CResource.GetResource("TreeItem_AddressInfo", "", "")
            FunctionStringArray(8) = CResource.GetResource("TreeItem_AddressSetting", "", "")
            FunctionStringArray(9) = CResource.GetResource("TreeItem_GroupSetting", "", "")
            FunctionStringArray(TreeItem_ProgramKeySetting) = CResource.GetResource("TreeItem_ProgramKeySetting", "", "")
            FunctionStringArray(TreeItem_PageNameSetting) = CResource.GetResource("TreeItem_PageNameSetting", "", "")
            FunctionStringArray(TreeItem_ProhibitionSetting) = CResource.GetResource("TreeItem_ProhibitionSetting", "", "")
            FunctionStringArray(TreeItem_TitleSetting) = CResource.GetResource("TreeItem_TitleSetting", "", "")
            FunctionStringArray(TreeItem_TextSetting) = CResource.GetResource("TreeItem_TextSetting", "", "")
            FunctionStringArray(TreeItem_PrefixSetting) = CResource.GetResource("TreeItem_PrefixSetting", "", "")
            FunctionStringArray(TreeItem_BoxInfo) = CResource.GetResource("TreeItem_BoxInfo", "", "")
            FunctionStringArray(TreeItem_AdminSetting) = CResource.GetResource("TreeItem_AdminSetting", "", "")
            FunctionStringArray(TreeItem_OnLineSupport) = CResource.GetResource("TreeItem_OnLineSupport", "", "")
            FunctionStringArray(TreeItem_Scan) = CResource.GetResource("TreeItem_Scan", "", "")
            FunctionStringArray(TreeItem_FaxRoot) = CResource.GetResource("TreeItem_FaxRoot", "", "")
            FunctionStringArray(TreeItem_FaxMultiLine) = CResource.GetResource("TreeItem_FaxMultiLine", "", "")
            FunctionStringArray(TreeItem_SecurityRoot) = CResource.GetResource("TreeItem_SecurityRoot", "", "")
            FunctionStringArray(TreeItem_PowerManageRoot) = CResource.GetResource("TreeItem_PowerManageRoot", "", "")
            ' The literal 22 is the position of AdminSleepSettingType: it is the first entry of
            ' the twelfth pair in the array above (11 pairs × 2 = 22).
            FunctionStringArray(22) = CResource.GetResource("TreeItem_SleepSetting", "", "")
            FunctionStringArray(TreeItem_WeeklySetting) = CResource.GetResource("TreeItem_WeeklySetting", "", "")
            FunctionStringArray(TreeItem_OperatingDaySetting) = CResource.GetResource("TreeItem_OperatingDaySetting", "", "")
            FunctionStringArray(TreeItem_NetworkRoot) = CResource.GetResource("TreeItem_NetworkRoot", "", "")
            FunctionStringArray(TreeItem_Dns) = CResource.GetResource("TreeItem_Dns", "", "")
            FunctionStringArray(TreeItem_Raw) = CResource.GetResource("TreeItem_Raw", "", "")
            FunctionStringArray(TreeItem_IpFilterRoot) = CResource.GetResource("TreeItem_IpFilterRoot", "", "")
            FunctionStringArray(TreeItem_IpFilterAdmission) = CResource.GetResource("TreeItem_IpFilterAdmission", "", "")
            FunctionStringArray(TreeItem_IpFilterRejection) = CResource.GetResource("TreeItem_IpFilterRejection", "", "")
            FunctionStringArray(TreeItem_NetWare) = CResource.GetResource("TreeItem_NetWare", "", "")
            FunctionStringArray(TreeItem_Ipp) = CResource.GetResource("TreeItem_Ipp", "", "")
            FunctionStringArray(TreeItem_Ftp) = CResource.GetResource("TreeItem_Ftp", "", "")
            FunctionStringArray(TreeItem_Snmp) = CResource.GetResource("TreeItem_Snmp", "", "")
            FunctionStringArray(TreeItem_Smb) = CResource.GetResource("TreeItem_Smb", "", "")
            FunctionStringArray(TreeItem_AppleTalk) = CResource.GetResource("TreeItem_AppleTalk", "", "")
            FunctionStringArray(TreeItem_Bonjour) = CResource.GetResource("TreeItem_Bonjour", "", "")
            FunctionStringArray(TreeItem_Ldap) = CResource.GetResource("TreeItem_Ldap", "", "")
            FunctionStringArray(TreeItem_LdapServer1) = CResource.GetResource("TreeItem_LdapServer1", "", "")
            FunctionStringArray(TreeItem_LdapServer2) = CResource.GetResource("TreeItem_LdapServer2", "", "")
            FunctionStringArray(TreeItem_LdapServer3) = CResource.GetResource("TreeItem_LdapServer3", "", "")
            FunctionStringArray(TreeItem_LdapServer4) = CResource.GetResource("TreeItem_LdapServer4", "", "")
            FunctionStringArray(TreeItem_LdapServer5) = CResource.GetResource("TreeItem_LdapServer5", "", "")
            FunctionStringArray(TreeItem_EMailSmtp) = CResource.GetResource("TreeItem_EMailSmtp", "", "")
            FunctionStringArray(TreeItem_EMailPop) = CResource.GetResource("TreeItem_EMailPop", "", "")
            FunctionStringArray(TreeItem_TcpSocket) = CResource.GetResource("TreeItem_TcpSocket", "", "")
            FunctionStringArray(TreeItem_TimeCompensation) = CResource.GetResource("TreeItem_TimeCompensation", "", "")
            FunctionStringArray(TreeItem_AuthModeServer) = CResource.GetResource("TreeItem_AuthModeServer", "", "")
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

            ' This fills the slot left empty at index 2. Its resource key,
            ' TreeItem_InOutputDevice_Setting, does not follow the pattern of the other keys.
            FunctionStringArray(2) = CResource.GetResource("TreeItem_InOutputDevice_Setting", "", "")
            FunctionStringArray(TreeItem_AuthDeviceInfo) = CResource.GetResource("TreeItem_AuthDeviceInfo", "", "")
            ' The resource key is spelled TreeItem_Box_Setting, with an extra underscore, while
            ' the index constant is TreeItem_BoxSetting. Do not use the constant's name as the
            ' key.
            FunctionStringArray(TreeItem_BoxSetting) = CResource.GetResource("TreeItem_Box_Setting", "", "")

            ' Only the size is set here. The node objects themselves are not created in this
            ' method, so every element stays at its default until other code fills it.
            ReDim FunctionNodeArray(UBound(FunctionValueArray))

            '※処理時間短縮のため、既存のイメージリストが残っている場合は流用する

            '基本イメージ
            Dim imgFilePath As String = ""
            ' One PictureBox is reused for all icon loads. Each Load replaces its Image, but the
            ' earlier image stays reachable because it has already been added to the ImageList.
            Dim picBox As New System.Windows.Forms.PictureBox

            ' A list that already exists is kept so repeated calls skip creating it. The loop
            ' below still runs and adds images to that list each time.
            If IconImageLst Is Nothing Then
                IconImageLst = New System.Windows.Forms.ImageList
                ' The width and height of every icon are both set to the value of
                ' TreeItem_AuthModeServer. ImageList scales each image added to it to this size.
                IconImageLst.ImageSize = New Size(TreeItem_AuthModeServer, TreeItem_AuthModeServer)
            End If
            Try
                Dim i As Integer = 1
                ' The bounds are inclusive, running from 1 to TreeItem_OperatingDaySetting. No
                ' icon file is loaded for index 0, and indices above TreeItem_OperatingDaySetting
                ' get no image here.
                While i <= TreeItem_OperatingDaySetting
                    ' myDataFolderPath is joined with no separator added, so it must end with a
                    ' backslash. For i = 3 the path ends in "Define\GartaLia\Icon\ID3.png".
                    imgFilePath = myDataFolderPath & "Define\GartaLia\Icon\" + "" & "ID" & i.ToString & ".png"
                    ' A missing file is skipped without error, so image positions in the list can
                    ' drift from i. For example, if ID2.png is missing, ID3.png sits at position 1
                    ' but keeps the key "3". Look icons up by key, not by position.
                    If File.Exists(imgFilePath) Then
                        picBox.Load(imgFilePath)
                        ' The key is the tree index as text, such as "5" for ID5.png, which links
                        ' each icon to the node at that position.
                        IconImageLst.Images.Add(i.ToString, picBox.Image)
                    End If
                    i += 1
                End While
            Catch ex As Exception
                ' Any failure while loading, such as an unreadable image file, ends the method
                ' silently. Icons loaded before the failure stay in the list, and later indices
                ' get none. The Finally block still runs.
                Return
            Finally
                ' This only clears the local reference. The ImageList keeps whatever images were
                ' added.
                picBox = Nothing
            End Try
        End Sub
        ''' <summary>
        ''' myEditModeString is read at indices 0, 1, 2, 4, 5 and 6, so it must have at least seven
        ''' elements. Index 3 is never read: NotRegistered and any unlisted flag both return an
        ''' empty string instead.
        ''' </summary>
        Public Function GetStatusMessage(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As String
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                    ' For Appended the result is the first edit-mode string. For example, a newly
                    ' added row shows myEditModeString(0) in its status column.
                    Return myEditModeString(0)

                Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return myEditModeString(1)

                Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return myEditModeString(2)

                Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    ' NotRegistered returns an empty string directly rather than reading a string
                    ' from the array, so an unregistered row shows a blank status.
                    Return ""

                Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return myEditModeString(4)

                Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return myEditModeString(5)

                Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return myEditModeString(6)

                Case Else
                    Return ""

            End Select
        End Function
        ''' <summary>
        ''' Maps one of four copy-type identifiers to display text held in class fields. Any other
        ''' value, including an empty string, returns an empty string, so the caller cannot tell an
        ''' unknown type from a field that holds no text.
        ''' </summary>
        Function GetBookCopyTypeName(ByVal strType As String) As String
            Select strType
                ' The match is a whole-string comparison against the literal. A value with
                ' different spacing, or different case under binary comparison, falls through to
                ' Case Else.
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
        ''' Uses the same two binding keys as GetPageCopyBindName but returns the book-copy fields.
        ''' Calling the wrong one gives the other screen's text.
        ''' </summary>
        Function GetBookCopyBindName(ByVal strBind As String) As String
            Select strBind
                Case "RightBind"
                    Return myBookCopyBindNameRight
                Case "LeftBind"
                    Return myBookCopyBindNameLeft
                ' Any unrecognised binding value, including Nothing, matches neither case and
                ' returns an empty string.
                Case Else
                    Return ""
            End Select
        End Function
        ''' <summary>
        ''' Gives page-copy display text for the same binding identifiers handled by
        ''' GetBookCopyBindName. The case order differs, but that does not change the results.
        ''' </summary>
        Function GetPageCopyBindName(ByVal strBind As String) As String
            Select strBind
                Case "LeftBind"
                    Return myPageCopyBindNameLeft
                Case "RightBind"
                    Return myPageCopyBindNameRight
                ' An unrecognised binding string returns an empty string rather than raising an
                ' error, so an invalid value shows as a blank label.
                Case Else
                    Return ""
            End Select
        End Function

    End Class
End Namespace
