' Builds the data behind the plugin's left-hand menu tree, and turns device setting codes and edit
' flags into display text. CreateParameter lists the tree's node types in display order in
' FunctionValueArray. It then sizes FunctionStringArray, FunctionNodeArray, myIsErrorNode and
' myIsEditedNode to the same upper bound, so that one index names the same node in all five
' arrays, and it loads numbered PNG icons into IconImageLst. The Get...Name functions and
' GetStatusMessage are lookups with no side effects: each maps a string code, flag or Boolean pair
' to a string field of the class, and gives an empty string for input it does not recognise. The
' properties wrap private fields of the partial class; the list column collections are handed over
' by reference, not copied.
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DeviceData = DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports SocketWrapperNS
Imports DRADEVIO.bt.psa.v4.SdkLibV34
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.MainControl.CListView
Imports DRADEVIO.bt.psa.v4.DataObjectV34.ICCardManage
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library

Namespace GUI
Partial Public Class CParameterInfo
    ''' <summary>
    ''' Read-only view of myAdminSettingEdited; callers can test whether administrator settings were
    ''' edited but cannot reset the flag through this property.
    ''' </summary>
    Public ReadOnly Property AdminSettingOnEdited() As Boolean
        Get
            Return myAdminSettingEdited
        End Get
    End Property
    ''' <summary>
    ''' Year shown for the run settings; the setter stores any Integer as given, with no range
    ''' check.
    ''' </summary>
    Public Property RunSettingDispYear() As Integer
        Get
            Return Me.myRunSettingDispYear
        End Get
        Set(ByVal value As Integer)
            Me.myRunSettingDispYear = value
        End Set
    End Property
    ''' <summary>
    ''' Month shown for the run settings; like the year, any Integer is stored unchecked, so callers
    ''' must keep it within 1 to 12 themselves if the value is later used to build a date.
    ''' </summary>
    Public Property RunSettingDispMonth() As Integer
        Get
            Return Me.myRunSettingDispMonth
        End Get
        Set(ByVal value As Integer)
            Me.myRunSettingDispMonth = value
        End Set
    End Property


#Region "各種プロパティ"

    ''' <summary>
    ''' The setter replaces the stored collection reference itself, so code still holding the old
    ''' collection will no longer affect what this property returns.
    ''' </summary>
    Public Property DeviceStatusInfoColumn() As CListColumnCollection
        Get
            Return myDeviceStatusInfoColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            myDeviceStatusInfoColumn = value
        End Set
    End Property

    ''' <summary>
    ''' Same reference semantics as DeviceStatusInfoColumn: getting and then editing the returned
    ''' collection changes the collection held here.
    ''' </summary>
    Public Property DeviceOptionInfoColumn() As CListColumnCollection
        Get
            Return myDeviceOptionInfoColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            myDeviceOptionInfoColumn = value
        End Set
    End Property

    ''' <summary>
    ''' Column definitions for the firmware version list, stored and returned by reference.
    ''' </summary>
    Public Property DeviceFWVersionInfoColumn() As CListColumnCollection
        Get
            Return myDeviceFWVersionInfoColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            myDeviceFWVersionInfoColumn = value
        End Set
    End Property

    ''' <summary>
    ''' Column definitions for the counter list, stored and returned by reference.
    ''' </summary>
    Public Property DeviceCounterInfoColumn() As CListColumnCollection
        Get
            Return myDeviceCounterInfoColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            myDeviceCounterInfoColumn = value
        End Set
    End Property

    ''' <summary>
    ''' Column definitions for the run setting list, stored and returned by reference.
    ''' </summary>
    Public Property RunSettingColumn() As CListColumnCollection
        Get
            Return myRunSettingColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            myRunSettingColumn = value
        End Set
    End Property

    ''' <summary>
    ''' Column definitions for the domain name list, stored and returned by reference.
    ''' </summary>
    Public Property DomainNameListColumn() As CListColumnCollection
        Get
            Return myDomainNameListColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            myDomainNameListColumn = value
        End Set
    End Property

    ''' <summary>
    ''' Column definitions for the finger vein list, stored and returned by reference.
    ''' </summary>
    Public Property FingerVeinColumn() As CListColumnCollection
        Get
            Return myFingerVeinColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            myFingerVeinColumn = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only error flag for the administrator settings; it can only be changed from inside the
    ''' class.
    ''' </summary>
    Public ReadOnly Property AdminSettingOnError() As Boolean
        Get
            Return myAdminSettingOnError
        End Get
    End Property

#End Region

#Region "各種メソッド"
    ''' --------------------------------------------------------------------------
    ''' <summary>
    '''     アプリケーションで使用する各種パラメータの初期化・登録処理を行う。</summary>
    ''' <remarks>
    '''   アプリケーション起動時に一度だけ呼び出される処理です。
    '''   画面左側に表示するメニューツリーに、Function定数を割り当て
    ''' </remarks>
    ''' --------------------------------------------------------------------------
    Private Sub CreateParameter()

        'メニューツリーに割り当てるFunction定数の設定
        FunctionValueArray = {CiOpPh20PluginTypes.FunctionTreeNodeType.DeviceInfoRootType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.DeviceSystemType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.DeviceInOutputType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.DeviceCounterType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AuthRootType, _
                                CiOpPh20PluginTypes.FunctionTreeNodeType.AuthAccountType, _
                                CiOpPh20PluginTypes.FunctionTreeNodeType.AuthUserType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AddressRootType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AddressGroupType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AddressProgramType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AddressTitleType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AddressTextType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.BoxRootType, _
                                                 CiOpPh20PluginTypes.FunctionTreeNodeType.AdminRootType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminOnLineSupportType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminScanType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminFaxRootType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminFaxMultiLineType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminSecurityRootType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminPowerManageRootType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminSleepSettingType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminWeeklySettingType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminOperatingDaySettingType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminNetworkRootType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminDnsType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminRawType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminIpFilterRootType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminIpFilterRejectionType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminNetWareType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminIppType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminFtpType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminSnmpType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminSmbType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminAppleTalkType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminBonjourType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminLdapType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminLdapServer1Type, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminLdapServer2Type, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminLdapServer3Type, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminLdapServer4Type, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminLdapServer5Type, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminEMailSmtpType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminEMailPopType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminTcpSocketType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminTimeCompensationType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AuthModeServerType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminNetworkFaxSettingType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminSmimeSettingType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminIpSecSettingType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminWebDavServerSettingType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminWebDavSettingType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminWebServiceSettingType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminPrintServiceSettingType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AdminScanServiceSettingType, _
                              CiOpPh20PluginTypes.FunctionTreeNodeType.AuthDeviceInfoType}
        'メニューツリーに表示する文字列の設定

        ReDim FunctionStringArray(UBound(FunctionValueArray))
        ' Each label goes in the slot whose position in FunctionValueArray holds the matching node
        ' type. The literal indexes used here line up with that list: 0 is DeviceInfoRootType, 1
        ' is DeviceSystemType and 3 is DeviceCounterType.
        FunctionStringArray(0) = CResource.GetResource("TreeItem_DeviceInfo", "", "")      '機器情報
        FunctionStringArray(1) = CResource.GetResource("TreeItem_SystemInfo", "", "")      'システム情報
        FunctionStringArray(3) = CResource.GetResource("TreeItem_CounterInfo", "", "")     'カウンター情報

        ' Indexes 4 to 6 are AuthRootType, AuthAccountType and AuthUserType in the list above.
        FunctionStringArray(4) = CResource.GetResource("TreeItem_AuthSetting", "", "")     '認証設定
        FunctionStringArray(5) = CResource.GetResource("TreeItem_TrackSetting", "", "")    '部門情報
        FunctionStringArray(6) = CResource.GetResource("TreeItem_UserSetting", "", "")     'ユーザー情報

        ' Indexes 7 to 9 are AddressRootType, AddressSpeedDialType and AddressGroupType.
        FunctionStringArray(7) = CResource.GetResource("TreeItem_AddressInfo", "", "")               '住所録情報
        FunctionStringArray(8) = CResource.GetResource("TreeItem_AddressSetting", "", "")         '宛先登録
        FunctionStringArray(9) = CResource.GetResource("TreeItem_GroupSetting", "", "")             'グループ登録
        ' From here on, most slots are chosen by TreeItem_ members instead of literals. Each one
        ' must equal the position of its node type in FunctionValueArray, or the label is shown on
        ' the wrong node. A value above UBound(FunctionValueArray) throws
        ' IndexOutOfRangeException.
        FunctionStringArray(Me.TreeItem_ProgramKeySetting) = CResource.GetResource("TreeItem_ProgramKeySetting", "", "")   'プログラムキー登録
        FunctionStringArray(Me.TreeItem_TitleSetting) = CResource.GetResource("TreeItem_TitleSetting", "", "")             '件名登録
        FunctionStringArray(Me.TreeItem_TextSetting) = CResource.GetResource("TreeItem_TextSetting", "", "")               '本文登録
        FunctionStringArray(Me.TreeItem_PrefixSetting) = CResource.GetResource("TreeItem_PrefixSetting", "", "")           'メールアドレス前/後付け登録

        ' BoxRootType is at position 14 in FunctionValueArray, so TreeItem_BoxInfo has to select
        ' that slot.
        FunctionStringArray(Me.TreeItem_BoxInfo) = CResource.GetResource("TreeItem_BoxInfo", "", "")                       'Box情報

        ' The administrator settings block starts at position 15 with AdminRootType; the nodes
        ' from here down to AuthDeviceInfoType at position 60 all take their slot from a TreeItem_
        ' member, except two.
        FunctionStringArray(Me.TreeItem_AdminSetting) = CResource.GetResource("TreeItem_AdminSetting", "", "")                         '管理者設定

        FunctionStringArray(Me.TreeItem_OnLineSupport) = CResource.GetResource("TreeItem_OnLineSupport", "", "")                           'On-Lineサポート設定
        FunctionStringArray(Me.TreeItem_Scan) = CResource.GetResource("TreeItem_Scan", "", "")                                             'スキャン設定
        FunctionStringArray(Me.TreeItem_FaxRoot) = CResource.GetResource("TreeItem_FaxRoot", "", "")                                       'Fax設定
        FunctionStringArray(Me.TreeItem_FaxMultiLine) = CResource.GetResource("TreeItem_FaxMultiLine", "", "")                             '複数ライン接地設定
        FunctionStringArray(Me.TreeItem_SecurityRoot) = CResource.GetResource("TreeItem_SecurityRoot", "", "")                             'セキュリティ設定
        FunctionStringArray(Me.TreeItem_PowerManageRoot) = CResource.GetResource("TreeItem_PowerManageRoot", "", "")                       '時間設定(タイマー)
        ' Uses the literal 22, which is where AdminSleepSettingType sits in the list: 0 to 14
        ' cover the device, auth, address and box nodes, then the admin entries run from 15 up to
        ' 22.
        FunctionStringArray(22) = CResource.GetResource("TreeItem_SleepSetting", "", "")                       'スリープ設定
        FunctionStringArray(Me.TreeItem_WeeklySetting) = CResource.GetResource("TreeItem_WeeklySetting", "", "")                           '時間設定(週間)
        ' The label key repeats the member name, which gives each entry a one-to-one naming rule
        ' between slot, resource key and node type.
        FunctionStringArray(Me.TreeItem_OperatingDaySetting) = CResource.GetResource("TreeItem_OperatingDaySetting", "", "")
        FunctionStringArray(Me.TreeItem_NetworkRoot) = CResource.GetResource("TreeItem_NetworkRoot", "", "")                               'ネットワーク設定
        FunctionStringArray(Me.TreeItem_Dns) = CResource.GetResource("TreeItem_Dns", "", "")                                               'DNS設定
        FunctionStringArray(Me.TreeItem_Raw) = CResource.GetResource("TreeItem_Raw", "", "")                                               'Raw  設定
        FunctionStringArray(Me.TreeItem_IpFilterRoot) = CResource.GetResource("TreeItem_IpFilterRoot", "", "")                             'IPフィルタ（ルートノード）設定
        FunctionStringArray(Me.TreeItem_IpFilterAdmission) = CResource.GetResource("TreeItem_IpFilterAdmission", "", "")                   'IPフィルタ（許可設定）設定
        FunctionStringArray(Me.TreeItem_IpFilterRejection) = CResource.GetResource("TreeItem_IpFilterRejection", "", "")                   'IPフィルタ（拒否設定）設定
        FunctionStringArray(Me.TreeItem_NetWare) = CResource.GetResource("TreeItem_NetWare", "", "")                                       'NetWare設定
        FunctionStringArray(Me.TreeItem_Ipp) = CResource.GetResource("TreeItem_Ipp", "", "")                                               'IPP設定
        FunctionStringArray(Me.TreeItem_Ftp) = CResource.GetResource("TreeItem_Ftp", "", "")                                               'FTP設定
        FunctionStringArray(Me.TreeItem_Snmp) = CResource.GetResource("TreeItem_Snmp", "", "")                                             'SNMP設定
        FunctionStringArray(Me.TreeItem_Smb) = CResource.GetResource("TreeItem_Smb", "", "")                                               'SMB設定
        FunctionStringArray(Me.TreeItem_AppleTalk) = CResource.GetResource("TreeItem_AppleTalk", "", "")                                   'AppleTalk設定
        FunctionStringArray(Me.TreeItem_Bonjour) = CResource.GetResource("TreeItem_Bonjour", "", "")                                       'Bonjour設定
        FunctionStringArray(Me.TreeItem_Ldap) = CResource.GetResource("TreeItem_Ldap", "", "")                                             'LDAP設定（ルートノード）設定
        FunctionStringArray(Me.TreeItem_LdapServer1) = CResource.GetResource("TreeItem_LdapServer1", "", "")                               'LDAP設定（サーバー１）設定
        FunctionStringArray(Me.TreeItem_LdapServer2) = CResource.GetResource("TreeItem_LdapServer2", "", "")                               'LDAP設定（サーバー２）設定
        FunctionStringArray(Me.TreeItem_LdapServer3) = CResource.GetResource("TreeItem_LdapServer3", "", "")                               'LDAP設定（サーバー３）設定
        FunctionStringArray(Me.TreeItem_LdapServer4) = CResource.GetResource("TreeItem_LdapServer4", "", "")                               'LDAP設定（サーバー４）設定
        FunctionStringArray(Me.TreeItem_LdapServer5) = CResource.GetResource("TreeItem_LdapServer5", "", "")                               'LDAP設定（サーバー５）設定
        FunctionStringArray(Me.TreeItem_EMailSmtp) = CResource.GetResource("TreeItem_EMailSmtp", "", "")                                   'E-mail   SMTP設定
        FunctionStringArray(Me.TreeItem_EMailPop) = CResource.GetResource("TreeItem_EMailPop", "", "")                                     'E-mail   POP   設定
        FunctionStringArray(Me.TreeItem_TcpSocket) = CResource.GetResource("TreeItem_TcpSocket", "", "")                                   'TCPソケット設定
        FunctionStringArray(Me.TreeItem_TimeCompensation) = CResource.GetResource("TreeItem_TimeCompensation", "", "")                     '時刻補正   設定
        FunctionStringArray(Me.TreeItem_AuthModeServer) = CResource.GetResource("TreeItem_AuthModeServer", "", "")                         '認証方式サーバー
        FunctionStringArray(Me.TreeItem_NetworkFaxSetting) = CResource.GetResource("TreeItem_NetworkFaxSetting", "", "")                   'ネットワークFAX設定
        FunctionStringArray(Me.TreeItem_SmimeSetting) = CResource.GetResource("TreeItem_SmimeSetting", "", "")                             'S/MIME設定
        FunctionStringArray(Me.TreeItem_EmailSmtpSetting) = CResource.GetResource("TreeItem_EmailSmtpSetting", "", "")                     'SMTP 設定
        FunctionStringArray(Me.TreeItem_ReferenceGroupSetting) = CResource.GetResource("TreeItem_ReferenceGroupSetting", "", "")           '参照グループ設定
        FunctionStringArray(Me.TreeItem_IpV6AddressSetting) = CResource.GetResource("TreeItem_IpV6AddressSetting", "", "")                 'IPv6アドレス設定
        FunctionStringArray(Me.TreeItem_IpSecSetting) = CResource.GetResource("TreeItem_IpSecSetting", "", "")                             'IPSec設定
        FunctionStringArray(Me.TreeItem_WebDavServerSetting) = CResource.GetResource("TreeItem_WebDavServerSetting", "", "")                             'WebDav Server設定
        FunctionStringArray(Me.TreeItem_WebDavSetting) = CResource.GetResource("TreeItem_WebDavSetting", "", "")                           'WebDav Client設定
        FunctionStringArray(Me.TreeItem_WebServiceSetting) = CResource.GetResource("TreeItem_WebServiceSetting", "", "")                   'WebService設定
        FunctionStringArray(Me.TreeItem_PrintServiceSetting) = CResource.GetResource("TreeItem_PrintServiceSetting", "", "")               '印刷サービス設定
        FunctionStringArray(Me.TreeItem_ScanServiceSetting) = CResource.GetResource("TreeItem_ScanServiceSetting", "", "")                  'スキャンサービス設定
        ' Slot 2 belongs to DeviceInOutputType. Assigning it last has the same effect as assigning
        ' it in order, because every assignment targets a fixed index rather than appending.
        FunctionStringArray(2) = CResource.GetResource("TreeItem_InOutputDevice_Setting", "", "")                         '入出力設定
        ' Position 60, the last element, so UBound(FunctionValueArray) is 60 and every parallel
        ' array below gets 61 slots, 0 to 60.
        FunctionStringArray(Me.TreeItem_AuthDeviceInfo) = CResource.GetResource("TreeItem_AuthDeviceInfo", "", "")                         '装置一覧

        'メニューツリーのFunction定数とノード構造体の関連付け
        ReDim FunctionNodeArray(UBound(FunctionValueArray))
        ' ReDim without Preserve makes new Boolean arrays, so every node's error and edited flags
        ' start as False each time this runs.
        ReDim myIsErrorNode(UBound(FunctionValueArray))
        ReDim myIsEditedNode(UBound(FunctionValueArray))

        'アイコン情報の設定
        Dim IconFilePath As String = ""
        ' One hidden PictureBox is used only as a loader that turns a file path into an Image; the
        ' same control serves every icon in the loop and is disposed in Finally.
        Dim spPictureBox As Windows.Forms.PictureBox = New System.Windows.Forms.PictureBox()
        ' The list is created and sized only when absent; if it already exists, its earlier images
        ' and ImageSize are kept and the loop below adds more to it.
        If IconImageLst Is Nothing Then
            IconImageLst = New System.Windows.Forms.ImageList()
            ' Both width and height come from the same value, so every icon is scaled to a square
            ' of that size when it is drawn from the list.
            IconImageLst.ImageSize = New System.Drawing.Size(Me.TreeItem_AuthModeServer, Me.TreeItem_AuthModeServer)

        End If

        ' Any exception while loading ends the loop with no report; icons added before the failure
        ' stay in the list, and the ones after it are not loaded.
        Try
            ' The loop starts at 1, not 0, so icon keys run from "1" upward and no icon file named
            ' ID0 is ever read.
            For intCount As Integer = 1 To Me.TreeItem_OperatingDaySetting
                ' The path is joined with no separator added, so myDataFolderPath must already end
                ' with a backslash. For intCount = 3 the file is myDataFolderPath followed by
                ' Define\iOpPh20Plugin\Icon\ID3.png.
                IconFilePath = Me.myDataFolderPath + "Define\iOpPh20Plugin\Icon\ID" + intCount.ToString + ".png"
                ' A missing file is skipped silently, so the key for that number never enters the
                ' list, and code that asks IconImageLst for that key finds no image.
                If System.IO.File.Exists(IconFilePath) = True Then
                    spPictureBox.Load(IconFilePath)
                    ' The key is the loop number as text, so the icon from ID3.png is found under
                    ' the key "3", not by its position in the list, which shifts whenever a file
                    ' is skipped.
                    IconImageLst.Images.Add(intCount.ToString, spPictureBox.Image)
                End If
            Next

        Catch ex As Exception
        Finally
            ' Finally runs on success and on failure alike, so the loader control is always
            ' released before the method returns.
            spPictureBox.Dispose()
            spPictureBox = Nothing
        End Try


    End Sub

#End Region

#Region "画面表示メッセージ取得"

    ''' <summary>
    ''' Maps an edit flag to its status text by position in myEditModeString: Appended 0, Modified
    ''' 1, Deleted 2, Registered 4, OnError 5, OnErrorDuplicate 6.
    ''' </summary>
    Public Function GetStatusMessage(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As String

        Select Case objEditFlag
            Case DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                Return Me.myEditModeString(0)

            Case DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                Return Me.myEditModeString(1)

            Case DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return Me.myEditModeString(2)

            ' NotRegistered gets an empty string instead of an array element, so slot 3 of
            ' myEditModeString is never read by this function.
            Case DataObject.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return ""

            Case DataObject.Device.Common.CEnumDefine.EEditFlag.Registered
                Return Me.myEditModeString(4)

            Case DataObject.Device.Common.CEnumDefine.EEditFlag.OnError
                Return Me.myEditModeString(5)

            Case DataObject.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return Me.myEditModeString(6)

            ' Any other flag value, including an undefined number cast to the enum, also gives an
            ' empty string, so callers cannot tell it apart from NotRegistered.
            Case Else
                Return ""

        End Select

    End Function

#End Region

#Region "製本文字列取得"

    ''' <summary>
    ''' Turns a book copy type code into its display text; the four codes must match exactly as
    ''' written, otherwise the result is an empty string.
    ''' </summary>
    Public Function GetBookCopyTypeName(ByVal strType As String) As String

        Select Case strType
            Case "Book"
                Return Me.myBookCopyTypeNameBook
            Case "Divide"
                Return Me.myBookCopyTypeNameDivide
            Case "FrontCover"
                Return Me.myBookCopyTypeNameFront
            Case "FrontRearCover"
                Return Me.myBookCopyTypeNameFrontRear
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' Turns the bind side code for book copy into text; only RightBind and LeftBind are known, and
    ''' anything else, including Nothing, gives an empty string.
    ''' </summary>
    Public Function GetBookCopyBindName(ByVal strBind As String) As String

        Select Case strBind
            Case "RightBind"
                Return Me.myBookCopyBindNameRight
            Case "LeftBind"
                Return Me.myBookCopyBindNameLeft
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' Same codes as GetBookCopyBindName, but it returns the page copy texts, so the same input can
    ''' be shown with different wording on the two screens.
    ''' </summary>
    Public Function GetPageCopyBindName(ByVal strBind As String) As String

        Select Case strBind
            Case "LeftBind"
                Return Me.myPageCopyBindNameLeft
            Case "RightBind"
                Return Me.myPageCopyBindNameRight
            Case Else
                Return ""
        End Select

    End Function

#End Region

#Region "バインド方向"

    ''' <summary>
    ''' Maps the bind direction code Left or Top to its text; enmSendGroupType does not affect the
    ''' result, so every send group type gets the same string for the same code.
    ''' </summary>
    Public Function GetBindDirectionName(ByVal strBindDirection As String, ByVal enmSendGroupType As DataObject.Device.Common.CEnumDefine.SendGroupType) As String

        Select Case strBindDirection
            Case "Left"
                Return Me.myBindDirectionNameLeft
            Case "Top"
                Return Me.myBindDirectionNameTop
            Case Else
                Return ""
        End Select

    End Function

#End Region

#Region "回転書類向き"

    ''' <summary>
    ''' Maps the four edge codes Top, Bottom, Left and Right to orientation text; despite the
    ''' parameter name, the codes are document orientations here, and unknown codes give an empty
    ''' string.
    ''' </summary>
    Public Function GetOrientationName(ByVal strBindDirection As String) As String

        Select Case strBindDirection
            Case "Top"
                Return Me.myDirectionNameTop
            Case "Bottom"
                Return Me.myDirectionNameBottom
            Case "Left"
                Return Me.myDirectionNameLeft
            Case "Right"
                Return Me.myDirectionNameRight
            Case Else
                Return ""
        End Select

    End Function

#End Region

#Region "ページ形式設定"

    ''' <summary>
    ''' Maps the page format code PerPage or AllPage to its display text, with an empty string for
    ''' any other code.
    ''' </summary>
    Public Function GetPageFormatSettingName(ByVal strPageFormat As String) As String

        Select Case strPageFormat
            Case "PerPage"
                Return Me.myPerPage
            Case "AllPage"
                Return Me.myAllPage
            Case Else
                Return ""
        End Select

    End Function

#End Region

#Region "両面/片面"

    ''' <summary>
    ''' Gives cover duplex priority over plain duplex: (True, True) and (False, True) both return
    ''' myCoverDuplex, (True, False) returns myBothSide, and only (False, False) returns myOneSide.
    ''' </summary>
    Public Function GetDuplexName(ByVal blnDuplex As Boolean, ByVal blnCoverDuplex As Boolean) As String

        ' Cover duplex is tested first, so a true blnCoverDuplex hides the value of blnDuplex
        ' completely.
        If blnCoverDuplex = True Then
            Return Me.myCoverDuplex
        ElseIf blnDuplex = True Then
            Return Me.myBothSide
        Else
            Return Me.myOneSide
        End If

    End Function

#End Region

#Region "特殊原稿"

    ''' <summary>
    ''' Maps the special original code None or MixedOrigin to its text; an unknown code gives an
    ''' empty string, which a caller cannot tell apart from a blank setting.
    ''' </summary>
    Public Function GetSpecialOriginName(ByVal strSpecialOrigin As String) As String

        Select Case strSpecialOrigin
            Case "None"
                Return Me.mySpecialOriginNone
            Case "MixedOrigin"
                Return Me.mySpecialOriginMixed
            Case Else
                Return ""
        End Select

    End Function

#End Region

End Class

End Namespace
