' Builds the parallel tables that drive the function tree and turns internal parameter codes into
' display labels. CreateParameter fills FunctionValueArray with tree node types in a fixed order.
' It sizes FunctionStringArray and FunctionNodeArray to the same length, writes each localized
' caption at the position of its node type, and loads numbered PNG icons into a shared ImageList.
' The Get...Name functions map a code string, flag or pair of booleans to one of the class's label
' fields, and the string-keyed ones return an empty string when no case matches. The properties
' expose list view column sets, the settings button state and the year and month a run setting
' dialog starts on.
Imports System.IO
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl.CListView.CListColumnCollection
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl

Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.DetailParameterInfo
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library

Namespace GUI
    Partial Public Class CParameterInfo


#Region "コンストラクタ"

        ''' <summary>
        ''' List View Column settings
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DeviceOptionInfoColumn As CListView.CListColumnCollection
            Get
                ' Returns whatever was last stored in myDeviceOptionInfoColumn; the property adds
                ' no logic of its own, so reads and writes go straight to the field.
                Return myDeviceOptionInfoColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myDeviceOptionInfoColumn = value
            End Set
        End Property
        ''' <summary>
        ''' Same get-and-set pattern as DeviceOptionInfoColumn, each column set backed by its own
        ''' my-prefixed field; none of these setters check the value, so Nothing can be stored.
        ''' </summary>
        Public Property DeviceFWVersionInfoColumn As CListView.CListColumnCollection
            Get
                Return myDeviceFWVersionInfoColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myDeviceFWVersionInfoColumn = value
            End Set
        End Property
        Public Property DeviceCounterInfoColumn As CListView.CListColumnCollection
            Get
                Return myDeviceCounterInfoColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myDeviceCounterInfoColumn = value
            End Set
        End Property
        ''' <summary>
        ''' The run setting columns are kept apart from the device info column sets, so each list
        ''' view can be configured on its own.
        ''' </summary>
        Public Property RunSettingColumn As CListView.CListColumnCollection
            Get
                Return myRunSettingColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myRunSettingColumn = value
            End Set
        End Property
        Public Property DomainNameListColumn As CListView.CListColumnCollection
            Get
                Return myDomainNameListColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myDomainNameListColumn = value
            End Set
        End Property
        Public Property FingerVeinColumn As CListView.CListColumnCollection
            Get
                Return myFingerVeinColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myFingerVeinColumn = value
            End Set
        End Property

        ''' <summary>
        ''' 設定釦処理
        ''' True : 表示する            False : 表示しない
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property AdminSettingOnError() As Boolean
            Get
                ' Read-only from outside; only code inside this class can change
                ' myAdminSettingOnError, which the summary above ties to showing or hiding the
                ' settings button.
                Return myAdminSettingOnError
            End Get
        End Property

        ''' <summary>
        ''' 設定釦アイコン
        ''' </summary>
        ''' <value>
        ''' True  : 編集されている場合
        ''' False : レストア表示の場合
        ''' </value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property AdminSettingOnEdited() As Boolean
            Get
                ' Backed by myAdminSettingEdited, whose name differs from the property's name, so
                ' search for that field when tracing who sets it.
                Return myAdminSettingEdited
            End Get
        End Property

        ' DialogRunSettingの年月での初期表示を設定する場合の値
        Public Property RunSettingDispYear As Integer
            Get
                ' Stored without range checks, so a year of 0 or a negative year passes through
                ' unchanged to whatever reads it.
                Return myRunSettingDispYear
            End Get
            Set(ByVal value As Integer)
                myRunSettingDispYear = value
            End Set
        End Property
        ''' <summary>
        ''' Like the year, the month is not validated here; values such as 0 or 13 are kept as
        ''' given.
        ''' </summary>
        Public Property RunSettingDispMonth As Integer
            Get
                Return myRunSettingDispMonth
            End Get
            Set(ByVal value As Integer)
                myRunSettingDispMonth = value
            End Set
        End Property

        ''' <summary>
        ''' パーツ生成関数
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub CreateParameter()

            ' The order of this list is the contract for the class. Position i here pairs with
            ' FunctionStringArray(i) and FunctionNodeArray(i), and every TreeItem_ constant used
            ' below must equal its node type's position. Inserting or moving an entry shifts every
            ' later caption unless the matching constants move with it.
            FunctionValueArray = { _
                                   CiOpPh10PluginTypes.FunctionTreeNodeType.DeviceInfoRootType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.DeviceSystemType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.DeviceInOutputType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.DeviceCounterType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AuthRootType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AuthAccountType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AuthUserType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AddressRootType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AddressGroupType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AddressProgramType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AddressTitleType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AddressTextType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.BoxRootType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminRootType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminOnLineSupportType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminScanType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminFaxRootType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminFaxMultiLineType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminSecurityRootType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminPowerManageRootType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminSleepSettingType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminWeeklySettingType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminOperatingDaySettingType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminNetworkRootType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminDnsType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminRawType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterRootType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterRejectionType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminNetWareType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminIppType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminFtpType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminSnmpType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminSmbType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminAppleTalkType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminBonjourType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer1Type, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer2Type, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer3Type, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer4Type, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer5Type, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminEMailSmtpType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminEMailPopType, _
                                   CiOpPh10PluginTypes.FunctionTreeNodeType.AdminTcpSocketType, _
                                   CiOpPh10PluginTypes.FunctionTreeNodeType.AdminTimeCompensationType, _
                                   CiOpPh10PluginTypes.FunctionTreeNodeType.AuthModeServerType, _
                                    CiOpPh10PluginTypes.FunctionTreeNodeType.AdminNetworkFaxSettingType, _
                                   CiOpPh10PluginTypes.FunctionTreeNodeType.AdminSmimeSettingType, _
                                   CiOpPh10PluginTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType, _
                                   CiOpPh10PluginTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType, _
                                   CiOpPh10PluginTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType, _
                                   CiOpPh10PluginTypes.FunctionTreeNodeType.AdminIpSecSettingType, _
                                   CiOpPh10PluginTypes.FunctionTreeNodeType.AdminWebDavServerSettingType, _
                                   CiOpPh10PluginTypes.FunctionTreeNodeType.AdminWebDavSettingType, _
                                   CiOpPh10PluginTypes.FunctionTreeNodeType.AdminWebServiceSettingType, _
                                   CiOpPh10PluginTypes.FunctionTreeNodeType.AdminPrintServiceSettingType, _
                                   CiOpPh10PluginTypes.FunctionTreeNodeType.AdminScanServiceSettingType}

            ' ReDim takes an upper bound, so passing UBound of the value array gives both arrays
            ' the same length. Any slot not assigned below stays Nothing.
            ReDim FunctionStringArray(UBound(FunctionValueArray))
            ' The first slots are filled by literal index and the rest through TreeItem_
            ' constants. Both styles rely on the FunctionValueArray order; for example, index 3 is
            ' DeviceCounterType and receives the counter caption.
            FunctionStringArray(0) = CResource.GetResource("TreeItem_DeviceInfo", "", "")
            FunctionStringArray(1) = CResource.GetResource("TreeItem_SystemInfo", "", "")
            FunctionStringArray(3) = CResource.GetResource("TreeItem_CounterInfo", "", "")
            FunctionStringArray(4) = CResource.GetResource("TreeItem_AuthSetting", "", "")
            FunctionStringArray(5) = CResource.GetResource("TreeItem_TrackSetting", "", "")
            FunctionStringArray(6) = CResource.GetResource("TreeItem_UserSetting", "", "")
            FunctionStringArray(7) = CResource.GetResource("TreeItem_AddressInfo", "", "")
            FunctionStringArray(8) = CResource.GetResource("TreeItem_AddressSetting", "", "")
            FunctionStringArray(9) = CResource.GetResource("TreeItem_GroupSetting", "", "")
            ' From here on the index comes from a constant, which must match the position of
            ' AddressProgramType in FunctionValueArray (10 in the list above) for the caption to
            ' land on the right node.
            FunctionStringArray(TreeItem_ProgramKeySetting) = CResource.GetResource("TreeItem_ProgramKeySetting", "", "")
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
            ' The +1 relies on AdminSleepSettingType directly following AdminPowerManageRootType
            ' in FunctionValueArray. With PowerManageRoot at position 21, the sleep caption goes
            ' to 22.
            FunctionStringArray(TreeItem_PowerManageRoot + 1) = CResource.GetResource("TreeItem_SleepSetting", "", "")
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
            ' AuthModeServerType sits among the network entries in FunctionValueArray, between
            ' time compensation and network fax. Its caption follows that position through the
            ' constant, not the Auth entries near the top.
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
            ' Index 2, DeviceInOutputType, is written last. Each statement writes its own slot, so
            ' the order of assignment does not matter, only the index does.
            FunctionStringArray(2) = CResource.GetResource("TreeItem_InOutputDevice_Setting", "", "")

            ' Only sized here to match the other two arrays; this method creates no tree nodes, so
            ' every element starts as Nothing.
            ReDim FunctionNodeArray(UBound(FunctionValueArray))

            Dim strIconFilePath As String = ""
            ' The PictureBox serves only as a file loader: Load reads the image and its Image
            ' property is handed to the image list.
            Dim picIconImage As New System.Windows.Forms.PictureBox()
            ' The list is created only on the first call; on later calls the existing list and its
            ' ImageSize are kept, and new images are appended to it.
            If (IconImageLst Is Nothing) Then
                IconImageLst = New ImageList()
                IconImageLst.ImageSize = New System.Drawing.Size(TreeItem_AuthModeServer, TreeItem_AuthModeServer)
            End If

            ' An exception from Load or Add ends the whole loop. Icons added before it stay in the
            ' list, and the method returns normally.
            Try

                ' Icon numbering starts at 1, so position 0 of FunctionValueArray gets no icon
                ' from this loop. The loop stops at the OperatingDaySetting position, so later
                ' node types get no icon here either. For i = 3 the file ID3.png in
                ' Define\iOpPh10Plugin\Icon under myDataFolderPath is added with key "3".
                For i As Integer = 1 To TreeItem_OperatingDaySetting
                    ' Plain string concatenation, so myDataFolderPath must already end with a path
                    ' separator for the result to point inside that folder.
                    strIconFilePath = myDataFolderPath + "Define\iOpPh10Plugin\Icon\ID" + i.ToString() + ".png"
                    ' A missing file is skipped rather than stopping the loop. Because images are
                    ' keyed by number, key "7" still refers to position 7 even when ID6.png is
                    ' absent.
                    If (IO.File.Exists(strIconFilePath)) Then
                        picIconImage.Load(strIconFilePath)
                        ' The key is the node position as text, so lookups by key use the same
                        ' numbering as FunctionValueArray.
                        IconImageLst.Images.Add(i.ToString(), picIconImage.Image)
                    End If
                Next


            Catch ex As System.Exception

            Finally
                ' Drops the local reference; the PictureBox is not used after this point.
                picIconImage = Nothing
            End Try

        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' 編集モードの文字列を返すメソッド
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetStatusMessage(ByVal objEditFlag As CEnumDefine.EEditFlag) As String
            ' The flag selects a fixed slot of myEditModeString: Appended 0, Modified 1, Deleted
            ' 2, Registered 4, OnError 5 and OnErrorDuplicate 6. Slot 3 is never read here. The
            ' array needs at least seven entries, or Registered and the error flags raise
            ' IndexOutOfRangeException.
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Appended
                    '追加のラベル出力
                    Return myEditModeString(0)
                Case CEnumDefine.EEditFlag.Modified
                    '編集中のラベルの出力
                    Return myEditModeString(1)
                Case CEnumDefine.EEditFlag.Deleted
                    '削除のラベルの出力
                    Return myEditModeString(2)
                ' An empty number shows an empty label rather than an entry from
                ' myEditModeString.
                Case CEnumDefine.EEditFlag.NotRegistered
                    '初期状態のラベルの出力
                    Return ""
                Case CEnumDefine.EEditFlag.Registered
                    ' Registered skips slot 3 and reads slot 4, so the array layout must keep that
                    ' gap.
                    Return myEditModeString(4)
                Case CEnumDefine.EEditFlag.OnError
                    Return myEditModeString(5)
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return myEditModeString(6)
                ' Any flag not listed above falls through to the empty string below, the same as
                ' NotRegistered.
                Case Else
            End Select
            ' Reached only by flags with no case above, giving them the same empty label as
            ' NotRegistered.
            Return ""
        End Function

        ''' <summary>
        ''' パラメータ名から国際対応の名称を返す(BookCopyのType)
        ''' </summary>
        ''' <param name="strType">パラメータ名</param>
        ''' <returns>名称</returns>
        ''' <remarks></remarks>
        Public Function GetBookCopyTypeName(ByVal strType As String) As String

            ' Maps the four BookCopy type codes to their label fields. Any other text, including
            ' an empty string or Nothing, falls through and returns an empty string.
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

        ''' <summary>
        ''' パラメータ名から国際対応の名称を返す(BookCopyのBind)
        ''' </summary>
        ''' <param name="strBind">パラメータ名</param>
        ''' <returns>名称</returns>
        ''' <remarks></remarks>
        Public Function GetBookCopyBindName(ByVal strBind As String) As String

            ' Right and left bind codes map to the BookCopy bind label fields; an unknown code
            ' such as "TopBind" gives an empty string.
            Select Case strBind
                Case "RightBind"
                    Return myBookCopyBindNameRight
                Case "LeftBind"
                    Return myBookCopyBindNameLeft
            End Select


            Return ""

        End Function

        ''' <summary>
        ''' パラメータ名から国際対応の名称を返す(PageCopyのBind)
        ''' </summary>
        ''' <param name="strBind">パラメータ名</param>
        ''' <returns>名称</returns>
        ''' <remarks></remarks>
        Public Function GetPageCopyBindName(ByVal strBind As String) As String

            ' Takes the same two codes as GetBookCopyBindName but reads the PageCopy label fields,
            ' so each copy mode can carry its own wording.
            Select Case strBind
                Case "LeftBind"
                    Return myPageCopyBindNameLeft
                Case "RightBind"
                    Return myPageCopyBindNameRight
            End Select


            Return ""

        End Function

        ''' <summary>
        ''' BindDirectionに対応した名称を返す
        ''' </summary>
        ''' <param name="strBindDirection">BIndDirection</param>
        ''' <returns>名称</returns>
        ''' <remarks></remarks>
        Public Function GetBindDirectionName(ByVal strBindDirection As String, ByVal enmSendGroupType As CEnumDefine.SendGroupType) As String

            ' Only Left and Top have labels here; any other direction, for example "Bottom",
            ' returns an empty string.
            Select Case strBindDirection
                Case "Left"
                    Return myBindDirectionNameLeft
                Case "Top"
                    Return myBindDirectionNameTop
            End Select


            Return ""

        End Function

        ''' <summary>
        ''' パラメータ名から国際対応の名称を返す
        ''' </summary>
        ''' <param name="strBindDirection">パラメータ名</param>
        ''' <returns>名称</returns>
        ''' <remarks></remarks>
        Public Function GetOrientationName(ByVal strBindDirection As String) As String

            ' Covers all four sides, using a different set of label fields from
            ' GetBindDirectionName; for example "Top" returns myDirectionNameTop, not
            ' myBindDirectionNameTop.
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

        ''' <summary>
        ''' パラメータ名から国際対応の名称を返す
        ''' </summary>
        ''' <param name="strPageFormat">パラメータ名</param>
        ''' <returns>名称</returns>
        ''' <remarks></remarks>
        Public Function GetPageFormatSettingName(ByVal strPageFormat As String) As String

            ' PerPage and AllPage map to their label fields, and anything else gives an empty
            ' string.
            Select Case strPageFormat
                Case "PerPage"
                    Return myPerPage
                Case "AllPage"
                    Return myAllPage
            End Select


            Return ""

        End Function

        ''' <summary>
        ''' bloDuplex/bloCoverDuplexからDuplexの名称を返す
        ''' パラメータにはScanの値を使用する
        ''' </summary>
        ''' <param name="blnDuplex">bloDuplex</param>
        ''' <param name="blnCoverDuplex">bloCoverDuplex</param>
        ''' <returns>名称</returns>
        ''' <remarks></remarks>
        Public Function GetDuplexName(ByVal blnDuplex As Boolean, ByVal blnCoverDuplex As Boolean) As String

            ' Cover duplex is checked first and overrides the plain duplex flag. (True, True) and
            ' (False, True) both give myCoverDuplex, (True, False) gives myBothSide and (False,
            ' False) gives myOneSide.
            If blnCoverDuplex Then Return myCoverDuplex

            ' Only reached when blnCoverDuplex is False, so this branch always returns either the
            ' both-side or the one-side label and never an empty string.
            If blnDuplex Then
                Return myBothSide
            Else
                Return myOneSide
            End If

        End Function

        ''' <summary>
        ''' パラメータ名から国際対応の名称を返す
        ''' </summary>
        ''' <param name="strSpecialOrigin">パラメータ名</param>
        ''' <returns>名称</returns>
        ''' <remarks></remarks>
        Public Function GetSpecialOriginName(ByVal strSpecialOrigin As String) As String

            ' None and MixedOrigin map to their label fields. Any other origin code returns an
            ' empty string, which a caller cannot tell apart from a label that is itself empty.
            Select Case strSpecialOrigin
                Case "None"
                    Return mySpecialOriginNone
                Case "MixedOrigin"
                    Return mySpecialOriginMixed
            End Select


            Return ""

        End Function

#End Region

    End Class
End Namespace
