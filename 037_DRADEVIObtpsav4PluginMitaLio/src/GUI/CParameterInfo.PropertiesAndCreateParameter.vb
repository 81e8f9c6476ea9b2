' Holds the parameter screen's list-column layouts, its operating-setting display year and month,
' and its admin-setting status flags as properties backed by fields. It also builds the function
' tree's parallel arrays and icon list, and turns setting-file codes and edit flags into display
' text. CreateParameter fills FunctionValueArray with node types and sizes FunctionStringArray and
' FunctionNodeArray to the same upper bound, so one index addresses a node type, its label and its
' node. It then fills the labels from resources and loads numbered icon files into IconImageLst.
' The lookup functions return the text held in the matching field and give an empty string for any
' code they do not list.
Imports DRADEVIO.bt.psa.v4.DataObjectInterface
Imports System.Windows.Forms
Imports System.Drawing

Imports System.IO
Imports System.Resources

Imports DRADEVIO.bt.psa.v4.DataConvertV401
Imports DRADEVIO.bt.psa.Lib.Crypt

Imports DRADEVIO.bt.psa.V4.DataObjectV401
Imports DRADEVIO.bt.psa.V4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.V4.DataObjectV401.Device.Const
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.MainControl.CListView
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.PluginTool
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.CParameterInfo.CFingerVeinAuthentication

Namespace GUI

    Partial Public Class CParameterInfo

        ''' <summary>
        ''' 機能制限設定のカラム情報を取得または設定します
        ''' </summary>
        Public Property ProhibitionListColumn() As CListView.CListColumnCollection
            Get
                ' The getter and setter read and write myProhibitionListColumn directly, with no
                ' null check or validation. The other column properties below follow the same
                ' pattern, each with its own backing field.
                Return myProhibitionListColumn
            End Get
            Set(value As CListView.CListColumnCollection)
                myProhibitionListColumn = value
            End Set
        End Property

        ''' <summary>
        ''' しきい値設定のカラム情報を取得または設定します
        ''' </summary>
        Public Property ContentListColumn() As CListView.CListColumnCollection
            Get
                Return myContentListColumn
            End Get
            Set(value As CListView.CListColumnCollection)
                myContentListColumn = value
            End Set
        End Property

        ''' <summary>
        ''' ボックス情報のカラム情報を取得または設定します
        ''' </summary>
        Public Property BoxListColumn() As CListView.CListColumnCollection
            Get
                Return myBoxListColumn
            End Get
            Set(value As CListView.CListColumnCollection)
                myBoxListColumn = value
            End Set
        End Property

        ''' <summary>
        ''' 装置基本情報のカラム情報を取得または設定します
        ''' </summary>
        Public Property DeviceBasicInfoColumn() As CListView.CListColumnCollection
            Get
                Return myDeviceBasicInfoColumn
            End Get
            Set(value As CListView.CListColumnCollection)
                myDeviceBasicInfoColumn = value
            End Set
        End Property

        ''' <summary>
        ''' 前回接続基本情報のカラム情報を取得または設定します
        ''' </summary>
        Public Property DeviceLastAccessInfoColumn() As CListView.CListColumnCollection
            Get
                Return myDeviceLastAccessInfoColumn
            End Get
            Set(value As CListView.CListColumnCollection)
                myDeviceLastAccessInfoColumn = value
            End Set
        End Property

        ''' <summary>
        ''' 装置状態の情報のカラム情報を取得または設定します
        ''' </summary>
        Public Property DeviceStatusInfoColumn() As CListView.CListColumnCollection
            Get
                Return myDeviceStatusInfoColumn
            End Get
            Set(value As CListView.CListColumnCollection)
                myDeviceStatusInfoColumn = value
            End Set
        End Property

        ''' <summary>
        ''' 装置オプション情報のカラム情報を取得または設定します
        ''' </summary>
        Public Property DeviceOptionInfoColumn() As CListView.CListColumnCollection
            Get
                Return myDeviceOptionInfoColumn
            End Get
            Set(value As CListView.CListColumnCollection)
                myDeviceOptionInfoColumn = value
            End Set
        End Property

        ''' <summary>
        ''' 装置FWバージョン情報のカラム情報を取得または設定します
        ''' </summary>
        Public Property DeviceFWVersionInfoColumn() As CListView.CListColumnCollection
            Get
                Return myDeviceFWVersionInfoColumn
            End Get
            Set(value As CListView.CListColumnCollection)
                myDeviceFWVersionInfoColumn = value
            End Set
        End Property

        ''' <summary>
        ''' カウンタ情報のカラム情報を取得または設定します
        ''' </summary>
        Public Property DeviceCounterInfoColumn() As CListView.CListColumnCollection
            Get
                Return myDeviceCounterInfoColumn
            End Get
            Set(value As CListView.CListColumnCollection)
                myDeviceCounterInfoColumn = value
            End Set
        End Property

        ''' <summary>
        ''' 稼働設定情報のカラム情報を取得または設定します
        ''' </summary>
        Public Property RunSettingColumn() As CListView.CListColumnCollection
            Get
                Return myRunSettingColumn
            End Get
            Set(value As CListView.CListColumnCollection)
                myRunSettingColumn = value
            End Set
        End Property

        ''' <summary>
        ''' ドメイン名情報のカラム情報を取得または設定します
        ''' </summary>
        Public Property DomainNameListColumn() As CListView.CListColumnCollection
            Get
                Return myDomainNameListColumn
            End Get
            Set(value As CListView.CListColumnCollection)
                myDomainNameListColumn = value
            End Set
        End Property

        ''' <summary>
        ''' 手甲認証のカラム情報を取得または設定します
        ''' </summary>
        Public Property FingerVeinColumn() As CListView.CListColumnCollection
            Get
                ' As with the other column properties, Nothing can be stored here and is returned
                ' unchanged by the getter.
                Return myFingerVeinColumn
            End Get
            Set(value As CListView.CListColumnCollection)
                myFingerVeinColumn = value
            End Set
        End Property

        ''' <summary>
        ''' 運用設定表示年を設定します
        ''' </summary>
        Public Property RunSettingDispYear() As Integer
            Get
                ' There is no range check, so any Integer, including 0 or a negative value, is
                ' stored as the display year and returned as is.
                Return myRunSettingDispYear
            End Get
            Set(value As Integer)
                myRunSettingDispYear = value
            End Set
        End Property

        ''' <summary>
        ''' 運用設定表示月を設定します
        ''' </summary>
        Public Property RunSettingDispMonth() As Integer
            Get
                ' The month is not limited to 1 through 12 here either; a value such as 13 is kept
                ' unchanged, so the code that reads it sees exactly what was set.
                Return myRunSettingDispMonth
            End Get
            Set(value As Integer)
                myRunSettingDispMonth = value
            End Set
        End Property

        ''' <summary>
        ''' サービスからの情報取得が失敗した場合True
        ''' </summary>
        Public ReadOnly Property AdminSettingOnError() As Boolean
            Get
                ' There is no setter, so only code inside this class can change
                ' myAdminSettingOnError; outside callers can read the flag but not clear it.
                Return myAdminSettingOnError
            End Get
        End Property

        ''' <summary>
        ''' 情報を変更したか，True:変更した
        ''' </summary>
        Public ReadOnly Property AdminSettingOnEdited() As Boolean
            Get
                ' Exposes myAdminSettingEdited under the name AdminSettingOnEdited. Like the error
                ' flag, it has no setter, so outside code can only read it.
                Return myAdminSettingEdited
            End Get
        End Property


        ''' <summary>
        ''' セッティングファイルから機能ツリーに定義したアイコンの設定を行う
        ''' </summary>
        Private Sub CreateParameter()
            'ツリービューの初期化
            FunctionValueArray = {
CMitaLioTypes.FunctionTreeNodeType.DeviceInfoRootType, '装置情報表示（ルート）
CMitaLioTypes.FunctionTreeNodeType.DeviceSystemType, '装置情報表示（システム情報）
CMitaLioTypes.FunctionTreeNodeType.DeviceInOutputType, '装置情報表示（入出力情報）
CMitaLioTypes.FunctionTreeNodeType.DeviceCounterType, '装置情報表示（カウンタ情報）
CMitaLioTypes.FunctionTreeNodeType.AuthRootType, '認証設定（ルート)
CMitaLioTypes.FunctionTreeNodeType.AuthAccountType, '認証設定（アカウントトラック）
CMitaLioTypes.FunctionTreeNodeType.AuthUserType, '認証設定（ユーザー）
CMitaLioTypes.FunctionTreeNodeType.AddressRootType, 'アドレス帳設定
CMitaLioTypes.FunctionTreeNodeType.AddressSpeedDialType, 'アドレス帳設定（短縮）
CMitaLioTypes.FunctionTreeNodeType.AddressGroupType, 'アドレス帳設定（グループ）
CMitaLioTypes.FunctionTreeNodeType.AddressProgramType, 'アドレス帳設定（プログラム）
CMitaLioTypes.FunctionTreeNodeType.AddressTitleType, 'アドレス帳設定（表題・文言）
CMitaLioTypes.FunctionTreeNodeType.AddressTextType, 'アドレス帳設定（文言）
CMitaLioTypes.FunctionTreeNodeType.AddressPrefixSuffixType, 'アドレス帳設定（プレフィックス・サフィックス）
CMitaLioTypes.FunctionTreeNodeType.BoxRootType, 'ボックス情報（ルート）
CMitaLioTypes.FunctionTreeNodeType.AdminRootType, '管理者設定
CMitaLioTypes.FunctionTreeNodeType.AdminOnLineSupportType, '管理者設定（オンラインアシスタンス）
CMitaLioTypes.FunctionTreeNodeType.AdminScanType, '管理者設定（スキャンTo共通設定）
CMitaLioTypes.FunctionTreeNodeType.AdminFaxRootType, '管理者設定（FAX設定）ルート
CMitaLioTypes.FunctionTreeNodeType.AdminFaxMultiLineType, '管理者設定（FAX設定）複合回線設定
CMitaLioTypes.FunctionTreeNodeType.AdminSecurityRootType, '管理者設定（セキュリティー）ルート
CMitaLioTypes.FunctionTreeNodeType.AdminPowerManageRootType, '管理者設定（電源管理設定）ルート
CMitaLioTypes.FunctionTreeNodeType.AdminSleepSettingType, '管理者設定（電源管理設定）スリープ設定
CMitaLioTypes.FunctionTreeNodeType.AdminWeeklySettingType, '管理者設定（電源管理設定）曜日別設定
CMitaLioTypes.FunctionTreeNodeType.AdminOperatingDaySettingType, '管理者設定（電源管理設定）運用設定
CMitaLioTypes.FunctionTreeNodeType.AdminNetworkRootType, '管理者設定（ネットワーク設定）ルート
CMitaLioTypes.FunctionTreeNodeType.AdminDnsType, '管理者設定（ネットワーク設定）DNS設定
CMitaLioTypes.FunctionTreeNodeType.AdminRawType, '管理者設定（ネットワーク設定）LPD/Raw設定
CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterRootType, '管理者設定（ネットワーク設定）IPフィルタールート
CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType, '管理者設定（ネットワーク設定）IPフィルター（許可）設定
CMitaLioTypes.FunctionTreeNodeType.AdminIpFilterRejectionType, '管理者設定（ネットワーク設定）IPフィルター（拒否）設定
CMitaLioTypes.FunctionTreeNodeType.AdminNetWareType, '管理者設定（ネットワーク設定）NetWare設定
CMitaLioTypes.FunctionTreeNodeType.AdminIppType, '管理者設定（ネットワーク設定）IPP設定
CMitaLioTypes.FunctionTreeNodeType.AdminFtpType, '管理者設定（ネットワーク設定）FTP設定
CMitaLioTypes.FunctionTreeNodeType.AdminSnmpType, '管理者設定（ネットワーク設定）SNMP設定
CMitaLioTypes.FunctionTreeNodeType.AdminSmbType, '管理者設定（ネットワーク設定）SMB設定
CMitaLioTypes.FunctionTreeNodeType.AdminAppleTalkType, '管理者設定（ネットワーク設定）AppleTalk設定
CMitaLioTypes.FunctionTreeNodeType.AdminBonjourType, '管理者設定（ネットワーク設定）Bonjour設定
CMitaLioTypes.FunctionTreeNodeType.AdminLdapType, '管理者設定（ネットワーク設定）LDAP設定
CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer1Type, '管理者設定（ネットワーク設定）LDAPサーバー設定
CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer2Type, '管理者設定（ネットワーク設定）LDAPサーバー設定
CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer3Type, '管理者設定（ネットワーク設定）LDAPサーバー設定
CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer4Type, '管理者設定（ネットワーク設定）LDAPサーバー設定
CMitaLioTypes.FunctionTreeNodeType.AdminLdapServer5Type, '管理者設定（ネットワーク設定）LDAPサーバー設定
CMitaLioTypes.FunctionTreeNodeType.AdminEMailSmtpType, '管理者設定（ネットワーク設定）E-Mail(SMTP)設定
CMitaLioTypes.FunctionTreeNodeType.AdminEMailPopType, '管理者設定（ネットワーク設定）E-Mail(POP)設定
CMitaLioTypes.FunctionTreeNodeType.AdminTcpSocketType, '管理者設定（ネットワーク設定）Tcp Scoket設定
CMitaLioTypes.FunctionTreeNodeType.AdminTimeCompensationType, '管理者設定（ネットワーク設定）時刻補正設定
CMitaLioTypes.FunctionTreeNodeType.AuthModeServerType, 'ユーザー認証方式設定
CMitaLioTypes.FunctionTreeNodeType.AdminNetworkFaxSettingType, '管理者設定（ファクス設定）インターネットファクスを開始します
CMitaLioTypes.FunctionTreeNodeType.AdminSmimeSettingType, '管理者設定（ファクス設定）S/Mime設定を行います
CMitaLioTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType, '管理者設定（ファクス設定)Email送信設定を行います
CMitaLioTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType, '管理者設定（セキュリティー設定）参照グループ設定を行います
CMitaLioTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType, '管理者設定（ネットワーク設定）IpV6アドレス設定を行います
CMitaLioTypes.FunctionTreeNodeType.AdminIpSecSettingType, '管理者設定（ネットワーク設定）IpSe設定を行います
CMitaLioTypes.FunctionTreeNodeType.AdminWebDavServerSettingType, '管理者設定（ネットワーク設定）WebDavServer設定を行います
CMitaLioTypes.FunctionTreeNodeType.AdminWebDavSettingType, '管理者設定（ネットワーク設定）WebDav設定を行います
CMitaLioTypes.FunctionTreeNodeType.AdminWebServiceSettingType, '管理者設定（ネットワーク設定）WebService設定を行います
CMitaLioTypes.FunctionTreeNodeType.AdminPrintServiceSettingType, '管理者設定（ネットワーク設定）PrintService設定を行います
CMitaLioTypes.FunctionTreeNodeType.AdminScanServiceSettingType, '管理者設定（ネットワーク設定）ScanService設定を行います
CMitaLioTypes.FunctionTreeNodeType.AuthDeviceInfoType, '機器認証証明書情報
CMitaLioTypes.FunctionTreeNodeType.AddressPageName, 'アドレス帳機能（アドレス帳設定（ページ名）
CMitaLioTypes.FunctionTreeNodeType.AuthProhibitionSetting '認証設定（機能制限）
            }
            ' FunctionValueArray has 63 entries, so UBound is 62 and this creates label slots 0 to
            ' 62. ReDim without Preserve also discards any labels from an earlier call, leaving
            ' every slot Nothing until it is assigned below.
            ReDim FunctionStringArray(UBound(FunctionValueArray))
            ' Each label index must equal the position of its node type in FunctionValueArray,
            ' counting from the top of the list above: 0 is DeviceInfoRootType, 1 is
            ' DeviceSystemType, 3 is DeviceCounterType and 9 is AddressGroupType.
            FunctionStringArray(0) = CResource.GetResource("TreeItem_DeviceInfo", "", "")
            FunctionStringArray(1) = CResource.GetResource("TreeItem_SystemInfo", "", "")
            ' Index 2 (DeviceInOutputType) is skipped here and filled near the end. The order of
            ' assignment does not matter because each statement writes its own slot.
            FunctionStringArray(3) = CResource.GetResource("TreeItem_CounterInfo", "", "")
            FunctionStringArray(4) = CResource.GetResource("TreeItem_AuthSetting", "", "")
            FunctionStringArray(5) = CResource.GetResource("TreeItem_TrackSetting", "", "")
            FunctionStringArray(6) = CResource.GetResource("TreeItem_UserSetting", "", "")
            FunctionStringArray(7) = CResource.GetResource("TreeItem_AddressInfo", "", "")
            FunctionStringArray(8) = CResource.GetResource("TreeItem_AddressSetting", "", "")
            FunctionStringArray(9) = CResource.GetResource("TreeItem_GroupSetting", "", "")
            ' From here most slots are addressed by TreeItem_ constants instead of literals. Each
            ' constant must lie between 0 and 62, or the assignment throws
            ' IndexOutOfRangeException. If two constants share a value, the later assignment
            ' overwrites the earlier label.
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
            ' The literal 22 is the position of AdminSleepSettingType: counting from
            ' DeviceInfoRootType at 0, AdminPowerManageRootType sits at 21 and the sleep setting
            ' follows at 22.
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
            FunctionStringArray(TreeItem_AuthModeServer) = CResource.GetResource("TreeItem_AuthModeServer", "", "") 'ﾕｰｻﾞ-認証方式設定
            FunctionStringArray(TreeItem_NetworkFaxSetting) = CResource.GetResource("TreeItem_NetworkFaxSetting", "", "")   'インターネットファクスを開始します
            FunctionStringArray(TreeItem_SmimeSetting) = CResource.GetResource("TreeItem_SmimeSetting", "", "")  'S/Mime設定を行います
            FunctionStringArray(TreeItem_EmailSmtpSetting) = CResource.GetResource("TreeItem_EmailSmtpSetting", "", "")   'Email送信設定を行います
            FunctionStringArray(TreeItem_ReferenceGroupSetting) = CResource.GetResource("TreeItem_ReferenceGroupSetting", "", "") '参照グループ設定を行います
            FunctionStringArray(TreeItem_IpV6AddressSetting) = CResource.GetResource("TreeItem_IpV6AddressSetting", "", "")  'IpV6アドレス設定を行います
            FunctionStringArray(TreeItem_IpSecSetting) = CResource.GetResource("TreeItem_IpSecSetting", "", "")  'IpSec設定を行います
            FunctionStringArray(TreeItem_WebDavServerSetting) = CResource.GetResource("TreeItem_WebDavServerSetting", "", "")   'WebDav Server設定を行います
            FunctionStringArray(TreeItem_WebDavSetting) = CResource.GetResource("TreeItem_WebDavSetting", "", "")  'WebDav設定を行います
            FunctionStringArray(TreeItem_WebServiceSetting) = CResource.GetResource("TreeItem_WebServiceSetting", "", "")   'WebService設定を行います
            FunctionStringArray(TreeItem_PrintServiceSetting) = CResource.GetResource("TreeItem_PrintServiceSetting", "", "")  'PrintService設定を行います
            FunctionStringArray(TreeItem_ScanServiceSetting) = CResource.GetResource("TreeItem_ScanServiceSetting", "", "")  'ScanService設定を行います
            ' Fills the slot left empty earlier, since position 2 in FunctionValueArray is
            ' DeviceInOutputType.
            FunctionStringArray(2) = CResource.GetResource("TreeItem_InOutputDevice_Setting", "", "")

            ' Any of the 63 slots whose index none of the statements above writes stays Nothing
            ' after this method.
            FunctionStringArray(TreeItem_AuthDeviceInfo) = CResource.GetResource("TreeItem_AuthDeviceInfo", "", "")
            ' The node array gets the same 0 to 62 range, so it lines up index for index with the
            ' node types and labels. This method only sizes it and leaves every entry Nothing.
            ReDim FunctionNodeArray(UBound(FunctionValueArray))

            Dim imagePath As String = ""

            ' The PictureBox is never shown; it only serves to read each PNG file into an Image
            ' through Load.
            Dim picIcon As New PictureBox

            ' The image list is created only when it is absent, so a later call keeps the existing
            ' list and its images, and the loop below adds to it.
            If (IconImageLst Is Nothing) Then
                IconImageLst = New ImageList
                ' Width and height both come from TreeItem_AuthModeServer, and the ImageList
                ' scales every image added to it to this size.
                IconImageLst.ImageSize = New System.Drawing.Size(TreeItem_AuthModeServer, TreeItem_AuthModeServer)
            End If

            ' Any exception inside the loop, for example from an unreadable or invalid image file,
            ' is caught and ignored. This ends loading at that id but keeps the icons already
            ' added.
            Try
                ' Ids run from 1 up to and including TreeItem_OperatingDaySetting, so no icon file
                ' with id 0 is read.
                For i As Integer = 1 To TreeItem_OperatingDaySetting
                    ' myDataFolderPath is joined without a separator, so it must already end with
                    ' one. For example, a folder path ending in "\" and i = 5 gives
                    ' "...\Define\MitaLio\Icon\ID5.png".
                    imagePath = myDataFolderPath & "Define\MitaLio\Icon\ID" & i.ToString & ".png"

                    ' A missing file is skipped without error, so that id simply has no entry in
                    ' the list.
                    If System.IO.File.Exists(imagePath) Then
                        ' Load reads the file synchronously and replaces the PictureBox's previous
                        ' Image on each pass, and the new Image is handed to the list on the next
                        ' line.
                        picIcon.Load(imagePath)
                        ' Each icon is keyed by its id as text, so ID5.png is stored under the key
                        ' "5". Looking icons up by this key keeps lookups stable even when gaps
                        ' from missing files shift list positions.
                        IconImageLst.Images.Add(i.ToString(), picIcon.Image)
                    End If
                Next
            Catch ex As Exception

            Finally
                ' Clears only the local reference once loading ends, whether loading succeeded or
                ' failed.
                picIcon = Nothing
            End Try

        End Sub

        ''' <summary>
        ''' 編集モードによって文字列を返す
        ''' </summary>
        Public Function GetStatusMessage(ByVal objEditFlag As CEnumDefine.EEditFlag) As String
            ' The text for each edit flag comes from myEditModeString, indexed by EEditMode. An
            ' unregistered entry and any flag not listed return an empty string.
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Registered
                    ' A registered entry shows the EEditMode.Nomal text, so an unchanged entry
                    ' still gets a label, unlike NotRegistered below.
                    Return myEditModeString(EEditMode.Nomal)
                Case CEnumDefine.EEditFlag.Modified
                    ' Modified maps to Update and Appended to New. The two enumerations are
                    ' separate, and only this Select links each state flag to one slot of
                    ' myEditModeString.
                    Return myEditModeString(EEditMode.Update)
                Case CEnumDefine.EEditFlag.Appended
                    Return myEditModeString(EEditMode.New)
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return ""
                Case CEnumDefine.EEditFlag.OnError
                    Return myEditModeString(EEditMode.AnalyzeError)
                Case CEnumDefine.EEditFlag.Deleted
                    Return myEditModeString(EEditMode.Delete)
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    ' A duplicate error gets its own text from the Damask slot rather than the
                    ' AnalyzeError text used for OnError.
                    Return myEditModeString(EEditMode.Damask)
                Case Else
                    ' Any other EEditFlag value, including an integer cast to the enum that names
                    ' no member, returns empty text.
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' 本・冊子名称を返す
        ''' </summary>
        Public Function GetBookCopyTypeName(ByVal strType As String) As String
            ' Matches the string exactly against four codes. Nothing or any other string falls
            ' through to the empty string at the end.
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
            ' Reached for every unmatched code, so unknown input raises no exception and yields an
            ' empty name.
            Return ""
        End Function

        ''' <summary>
        ''' 本・冊子のブック綴じを返す
        ''' </summary>
        Public Function GetBookCopyBindName(ByVal strBind As String) As String
            ' Only RightBind and LeftBind are recognised, and this book binding keeps its own name
            ' fields, separate from the page-copy fields used below.
            Select Case strBind
                Case "RightBind"
                    Return myBookCopyBindNameRight
                Case "LeftBind"
                    Return myBookCopyBindNameLeft
            End Select
            Return ""
        End Function

        ''' <summary>
        ''' 中折れのブック綴じを返す
        ''' </summary>
        Public Function GetPageCopyBindName(ByVal strBind As String) As String
            ' Takes the same codes as GetBookCopyBindName but returns the page-copy name fields,
            ' so the two functions can show different text for the same code.
            Select Case strBind
                Case "LeftBind"
                    Return myPageCopyBindNameLeft
                Case "RightBind"
                    Return myPageCopyBindNameRight
            End Select
            Return ""
        End Function

        ''' <summary>
        ''' 綴じ方向の名称を取得する
        ''' </summary>
        ''' <param name="strBindDirection">設定ファイルに記載されていた綴じ方向</param>
        ''' <param name="enmSendGroupType">送信先種別情報</param>
        ''' <returns>綴じ方向の名称</returns>
        Public Function GetBindDirectionName(ByVal strBindDirection As String, ByVal enmSendGroupType As CEnumDefine.SendGroupType) As String
            ' Only Left and Top map to names; any other code, including Nothing, returns an empty
            ' string.
            Select Case strBindDirection
                Case "Left"
                    Return myBindDirectionNameLeft
                Case "Top"
                    Return myBindDirectionNameTop
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' アドレス帳（プログラム）の向きの名称を取得する
        ''' </summary>
        ''' <param name="strBindDirection">設定ファイルに記載されていた向き</param>
        ''' <returns>向きの名称</returns>
        Public Function GetOrientationName(ByVal strBindDirection As String) As String
            ' The four codes Top, Bottom, Left and Right map to the myDirectionName fields. These
            ' are separate from the myBindDirectionName fields used by GetBindDirectionName, so
            ' "Left" can give different text in the two functions.
            Select Case strBindDirection
                Case "Top"
                    Return myDirectionNameTop
                Case "Bottom"
                    Return myDirectionNameBottom
                Case "Left"
                    Return myDirectionNameLeft
                Case "Right"
                    Return myDirectionNameRight
                Case Else
                    ' Nothing or an unlisted code such as "Center" gives empty text instead of an
                    ' error.
                    Return ""
            End Select
        End Function

    End Class
End Namespace
