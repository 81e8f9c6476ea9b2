' Holds the settings of one programmable key and maps them to XML under the element name
' ProgramKey. These settings are its number, name, text flags, and the nested job-common, scan,
' print, send, fax and reference-licence configurations. Boolean and display views such as
' IsEnableScanSetting and DispKeyNo are marked XmlIgnore and convert to and from the stored
' strings, so only the raw text is serialized. EditFlag alone drives the state queries IsEntry,
' IsEdited, IsError and IsExist. For export, the shared constructor fills the header list once,
' GetPackageHeader joins it with tabs, and GetPackageDataRecord resolves a parallel list of
' property paths into a matching tab-separated row; a separate header and record pair covers
' S/MIME certificate data. The instance constructor must create the nested configurations before
' calling SetDefault, which resets each of them.
Namespace Address
    ''' <summary>
    ''' プログラマブルキー情報
    ''' </summary>
    <System.Xml.Serialization.XmlType("ProgramKey")> _
    Public Class CProgramKey

#Region "Member"

        ''' <summary>プログラマブルキー番号</summary>
        Private myKeyNo As String

        ''' <summary>プログラマブルキー名称</summary>
        Private myName As String

        ''' <summary>機能設定の参照を行うかの設定</summary>
        Private myReferAuthority As String

        ''' <summary>プログラマブルキースキャン設定</summary>
        Private myEnableScanSetting As String

        ''' <summary>プログラマブルキー通信設定</summary>
        Private myEnableCommunicationSetting As String

        ''' <summary>ジョブ共通設定情報</summary>
        Private myJobCommonConfiguration As Parameter.CJobCommonConfiguration

        ''' <summary>スキャン設定情報</summary>
        Private myScanConfiguration As Parameter.CScanConfiguration

        ''' <summary>プリント設定情報</summary>
        Private myPrintConfiguration As Parameter.CPrintConfiguration

        ''' <summary>送信設定情報</summary>
        Private mySendConfiguration As Parameter.CSendConfiguration

        ''' <summary>ファクス設定情報</summary>
        Private myFaxConfiguration As Parameter.CFaxConfiguration

        ''' <summary>編集状態</summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag

        ''' <summary>参照可能設定情報</summary>
        Private myReferLicence As Parameter.CReferLicence

#End Region
#Region "Member-Constant"
        ''' <summary>
        ''' 番号の長さ
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3

        ''' <summary>機能設定の参照を許可する場合の設定値</summary>
        Public Const REFERAUTHORITY_ON As String = "On"
        ''' <summary>機能設定の参照を許可しない場合の設定値</summary>
        Public Const REFERAUTHORITY_OFF As String = "Off"
#End Region
#Region "Property"
        ''' <summary>プログラマブルキー番号</summary>
        Public Property KeyNo() As String
            Get
                ' Returned exactly as stored. DispKeyNo derives the zero-padded display form from
                ' this raw value, and Equals compares it with exact case.
                Return myKeyNo
            End Get
            Set(ByVal value As String)
                ' No validation or padding happens on assignment, so "7" stays "7" here and only
                ' shows as "007" through DispKeyNo.
                myKeyNo = value
            End Set
        End Property

        ''' <summary>プログラマブルキー名称</summary>
        Public Property Name() As String
            Get
                ' Equals compares this with String.Equals, so names that differ only in letter
                ' case make two keys unequal.
                Return myName
            End Get
            Set(ByVal value As String)
                ' SetDefault resets this to an empty string whichever argument it receives.
                myName = value
            End Set
        End Property

        ''' <summary>機能設定の参照を行うかの設定</summary>
        Public Property ReferAuthority() As String
            Get
                ' IsEnableReferAuthority treats only the exact text "On" as enabled; any other
                ' value, including "on" or an empty string, reads as disabled.
                Return myReferAuthority
            End Get
            Set(ByVal value As String)
                ' Any text is accepted here, unlike the IsEnableReferAuthority setter, which
                ' writes only "On" or "Off".
                myReferAuthority = value
            End Set
        End Property

        ''' <summary>プログラマブルキースキャン設定</summary>
        Public Property EnableScanSetting() As String
            Get
                ' After construction this holds "False" rather than an empty string, because
                ' SetDefault assigns a Boolean that Visual Basic converts to its text form.
                Return myEnableScanSetting
            End Get
            Set(ByVal value As String)
                ' The text must stay readable by CBool, since IsEnableScanSetting converts it
                ' back. For example "True", "false" or "1" convert, while "" or "yes" raise
                ' InvalidCastException.
                myEnableScanSetting = value
            End Set
        End Property

        ''' <summary>プログラマブルキー通信設定</summary>
        Public Property EnableCommunicationSetting() As String
            Get
                ' Equals lower-cases both sides before comparing this value, so "True" and "true"
                ' count as equal.
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal value As String)
                ' Like the scan flag, this text is read back through CBool in
                ' IsEnableCommunicationSetting and is exported unchanged by GetPackageDataRecord.
                myEnableCommunicationSetting = value
            End Set
        End Property

        ''' <summary>ジョブ共通設定情報</summary>
        Public Property JobCommonConfiguration() As Parameter.CJobCommonConfiguration
            Get
                ' Copy, Equals and SetDefault all call members on this object, so it has to stay
                ' set to an instance.
                Return myJobCommonConfiguration
            End Get
            Set(ByVal value As Parameter.CJobCommonConfiguration)
                myJobCommonConfiguration = value
            End Set
        End Property

        ''' <summary>スキャン設定情報</summary>
        Public Property ScanConfiguration() As Parameter.CScanConfiguration
            Get
                ' Every export path that starts with "ScanConfiguration." resolves through this
                ' object, so its members fix many of the exported columns.
                Return myScanConfiguration
            End Get
            Set(ByVal value As Parameter.CScanConfiguration)
                myScanConfiguration = value
            End Set
        End Property

        ''' <summary>プリント設定情報</summary>
        Public Property PrintConfiguration() As Parameter.CPrintConfiguration
            Get
                ' The stamp, date-stamp, page-stamp and header/footer columns of the export are
                ' read through this object.
                Return myPrintConfiguration
            End Get
            Set(ByVal value As Parameter.CPrintConfiguration)
                myPrintConfiguration = value
            End Set
        End Property

        ''' <summary>送信設定情報</summary>
        Public Property SendConfiguration() As Parameter.CSendConfiguration
            Get
                ' WhatIsMySendMode, WhatIsMySendGroup and the S/MIME record all read through this
                ' object and its AddressInfo.
                Return mySendConfiguration
            End Get
            Set(ByVal value As Parameter.CSendConfiguration)
                mySendConfiguration = value
            End Set
        End Property

        ''' <summary>ファクス設定情報</summary>
        Public Property FaxConfiguration() As Parameter.CFaxConfiguration
            Get
                ' WhatIsMyTargetModel reads NetworkFaxMode.Model from this object, and the fax
                ' export columns resolve through it.
                Return myFaxConfiguration
            End Get
            Set(ByVal value As Parameter.CFaxConfiguration)
                myFaxConfiguration = value
            End Set
        End Property

        ''' <summary>編集状態</summary>
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                ' IsEntry, IsEdited, IsError and IsExist derive their answers from this value
                ' alone, while Equals ignores it.
                Return myEditFlag
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                ' Copy carries this value over. SetDefault resets it to NotRegistered only when
                ' called with True.
                myEditFlag = value
            End Set
        End Property

        ''' <summary>参照可能設定情報</summary>
        Public Property ReferLicence() As Parameter.CReferLicence
            Get
                ' SetDefault never resets this object, so it keeps its contents across a reset;
                ' only the constructor creates a fresh one.
                Return myReferLicence
            End Get
            Set(ByVal value As Parameter.CReferLicence)
                myReferLicence = value
            End Set
        End Property
#End Region
#Region "Method"
        ''' <summary>
        ''' コンストラクタです。
        ''' </summary>
        Public Sub New()
            ' The empty strings give Equals and DispKeyNo non-null text to work on; DispKeyNo
            ' shows an empty number as blank.
            myKeyNo = ""
            myName = ""
            myEnableScanSetting = ""
            myEnableCommunicationSetting = ""
            ' The five nested configurations are created before SetDefault runs, because
            ' SetDefault calls SetDefault on each of them and would otherwise hit Nothing.
            myJobCommonConfiguration = New Parameter.CJobCommonConfiguration
            myScanConfiguration = New Parameter.CScanConfiguration
            myPrintConfiguration = New Parameter.CPrintConfiguration
            mySendConfiguration = New Parameter.CSendConfiguration
            myFaxConfiguration = New Parameter.CFaxConfiguration
            ' A new key starts as NotRegistered, so IsEntry, IsEdited, IsError and IsExist all
            ' return False until the flag changes.
            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            ' False keeps the number and edit flag just set. The call still overwrites the two
            ' enable fields, leaving each as the text "False".
            SetDefault(False)
            ' ReferLicence can be created after the reset because SetDefault does not touch it.
            myReferLicence = New Parameter.CReferLicence
            ' A new key therefore allows reference to the function settings, and
            ' IsEnableReferAuthority reads True.
            myReferAuthority = REFERAUTHORITY_ON
        End Sub
        ''' <summary>
        ''' インスタンスを返します。
        ''' </summary>
        Public Function Copy() As CProgramKey
            ' The constructor runs first and builds fresh nested objects and defaults; every field
            ' is then overwritten below.
            Dim myReturn As New CProgramKey
            With myReturn
                ' Strings are immutable, so plain assignment is enough for the text fields.
                .KeyNo = KeyNo
                .Name = Name
                ' The edit state is carried over as well, so the copy answers IsEntry, IsEdited
                ' and IsError the same way as the source.
                .EditFlag = EditFlag
                .EnableScanSetting = EnableScanSetting
                .EnableCommunicationSetting = EnableCommunicationSetting
                ' The nested configurations are taken through their own Copy methods instead of
                ' assigning the source references.
                .JobCommonConfiguration = JobCommonConfiguration.Copy
                .ScanConfiguration = ScanConfiguration.Copy
                .PrintConfiguration = PrintConfiguration.Copy
                .SendConfiguration = SendConfiguration.Copy
                .FaxConfiguration = FaxConfiguration.Copy
                .ReferLicence = ReferLicence.Copy
                .ReferAuthority = ReferAuthority
            End With
            Return myReturn
        End Function
        ''' <summary>
        ''' すべてのデータメンバの等価チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True(等しい) /　False(不等)</returns>
        Public Function Equals(ByVal objInfo As CProgramKey) As Boolean
            ' Compares field by field and returns False at the first difference. Because EditFlag
            ' is not compared, a Registered key and a Modified key holding identical data compare
            ' equal. A Nothing argument raises NullReferenceException on the first access through
            ' the With block.
            With objInfo
                If KeyNo.Equals(.KeyNo) = False Then Return False
                If Name.Equals(.Name) = False Then Return False
                ' The two enable flags are compared after ToLower, so "False" and "false" match.
                ' The other text fields, including ReferAuthority, must match with exact case.
                If EnableScanSetting.ToLower.Equals(.EnableScanSetting.ToLower) = False Then Return False
                If EnableCommunicationSetting.ToLower.Equals(.EnableCommunicationSetting.ToLower) = False Then Return False
                ' Each nested configuration decides equality through its own Equals method.
                If JobCommonConfiguration.Equals(.JobCommonConfiguration) = False Then Return False

                If ScanConfiguration.Equals(.ScanConfiguration) = False Then Return False
                If PrintConfiguration.Equals(.PrintConfiguration) = False Then Return False
                If SendConfiguration.Equals(.SendConfiguration) = False Then Return False
                If FaxConfiguration.Equals(.FaxConfiguration) = False Then Return False
                ' The reference licence takes part in equality even though SetDefault never resets
                ' it.
                If ReferLicence.Equals(.ReferLicence) = False Then Return False
                If ReferAuthority.Equals(.ReferAuthority) = False Then Return False
            End With
            ' Reached only when every compared field matched.
            Return True
        End Function
        ''' <summary>
        ''' デフォルトに戻します。
        ''' </summary>
        ''' <param name="_DoInit">初期化するかどうか設定</param>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With True the key is fully wiped, including its number and edit state. With False
            ' only the content is reset and the number and edit state survive, which the
            ' constructor relies on.
            If _DoInit = True Then
                myKeyNo = ""
                myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            End If
            myName = ""
            ' Assigning Boolean False to these String fields stores the text "False", which CBool
            ' in the IsEnable properties reads back as False.
            myEnableScanSetting = False
            myEnableCommunicationSetting = False
            ' Each nested configuration resets itself, while ReferLicence and ReferAuthority keep
            ' their current values.
            myJobCommonConfiguration.SetDefault()
            myScanConfiguration.SetDefault()
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myPrintConfiguration.SetDefault()
        End Sub

#Region "UIアイテム取得用"
        ''' <summary>
        ''' UI表示用キー情報を返します。
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispKeyNo() As String
            Get
                ' IsNumeric accepts any text Visual Basic can read as a number. So "12" becomes
                ' "012", and "1.5" is already three characters long and stays "1.5".
                If IsNumeric(myKeyNo) Then  '数値のとき
                    ' PadLeft only widens the text: "7" gives "007", while "1234" is returned
                    ' unchanged rather than cut to three characters.
                    Return myKeyNo.PadLeft(LENGTH_NUMBER, "0") '文字列にして返却
                Else  '数値化できないとき
                    ' Non-numeric or empty numbers, such as "" or "A1", show as blank.
                    Return ""  '空で返却
                End If
            End Get
        End Property

#End Region

#Region "Enable項目項目用"
        ''' <summary>
        ''' コミュニケーション設定使用可否プロパティ
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableCommunicationSetting() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case, and numeric text where zero means
                ' False; any other text raises InvalidCastException.
                Return CBool(myEnableCommunicationSetting)
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is stored as its text form "True" or "False", which both the getter
                ' and the case-insensitive Equals handle.
                myEnableCommunicationSetting = value
            End Set
        End Property
        ''' <summary>
        ''' スキャン設定使用可否プロパティ
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableScanSetting() As Boolean
            Get
                ' The same conversion rules apply as for IsEnableCommunicationSetting; after
                ' construction the stored "False" reads as False.
                Return CBool(myEnableScanSetting)
            End Get
            Set(ByVal value As Boolean)
                ' Writing here is how the XML-visible string gets a clean "True" or "False".
                myEnableScanSetting = value
            End Set
        End Property
#End Region

#Region "EditFlag"
        ''' <summary>
        ''' データは登録済みである(この状態をエラー以外に変更時に操作する)
        ''' </summary>
        ''' <returns>True:データあり/False:データなし</returns>
        Public Function IsEntry() As Boolean
            ' Modified, Appended and Registered count as having data. Deleted, NotRegistered and
            ' the error states do not.
            Select Case Me.myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended _
                    , Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else : Return False
            End Select
        End Function
        ''' <summary>
        ''' データに変更を加えられたか
        ''' </summary>
        ''' <returns>True:編集 / False:未編集</returns>
        Public Function IsEdited() As Boolean
            ' Deleted counts as an edit here even though IsEntry reports no data for it.
            ' NotRegistered, Registered and the error states count as unedited.
            Select Case Me.myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else : Return False
            End Select
        End Function
        ''' <summary>
        ''' エラーかを調査します。
        ''' </summary>
        ''' <returns>True:エラー / False:エラーでない</returns>
        Public Function IsError() As Boolean
            ' Both error states report True, and every other flag returns False.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate

                    Return True
                Case Else : Return False
            End Select
        End Function
        ''' <summary> DBに登録されているかを返します :True/False</summary>
        Public Function IsExist() As Boolean
            ' Or evaluates both queries, and the result is True when either one is. Example:
            ' OnErrorDuplicate gives IsEntry False and IsError True, so the result is True, while
            ' Deleted and NotRegistered give False.
            Return Me.IsEntry Or Me.IsError
        End Function

#End Region
#Region "機能設定の参照可否"
        ''' <summary>
        ''' A Boolean view over ReferAuthority, excluded from XML so that only the "On" or "Off"
        ''' text is serialized.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableReferAuthority() As Boolean
            Get
                ' The comparison is case-sensitive, so a stored "on" reads as False.
                If Me.myReferAuthority = REFERAUTHORITY_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writing through this property normalizes the stored text to exactly "On" or
                ' "Off".
                If value = True Then
                    myReferAuthority = REFERAUTHORITY_ON
                Else
                    myReferAuthority = REFERAUTHORITY_OFF
                End If
            End Set
        End Property

#End Region

#Region "追加プロパティ"
        ''' <summary>
        ''' 送信モードをEnum型で返します。
        ''' </summary>
        Public Function WhatIsMySendMode() As Common.CEnumDefine.SendModeType
            ' The variable is not assigned before the Select, so an unlisted SendMode leaves it at
            ' the enum's default, the member whose value is zero.
            Dim myReturn As Common.CEnumDefine.SendModeType
            ' Matching is exact and case-sensitive, so "email" does not hit the "Email" case.
            ' SendConfiguration and its AddressInfo must both be set.
            Select Case Me.mySendConfiguration.AddressInfo.SendMode
                Case "Email"
                    myReturn = Common.CEnumDefine.SendModeType.Email
                Case "Ftp"
                    myReturn = Common.CEnumDefine.SendModeType.Ftp
                Case "Smb"
                    myReturn = Common.CEnumDefine.SendModeType.Smb
                Case "Fax"
                    myReturn = Common.CEnumDefine.SendModeType.Fax
                Case "Box"
                    myReturn = Common.CEnumDefine.SendModeType.Box
                Case "Ifax"
                    myReturn = Common.CEnumDefine.SendModeType.Ifax
                Case "Abbr"
                    myReturn = Common.CEnumDefine.SendModeType.Abbr
                Case "GroupAbbr"
                    myReturn = Common.CEnumDefine.SendModeType.GroupAbbr
                Case "UniversalSend"
                    myReturn = Common.CEnumDefine.SendModeType.UniversalSend
                Case "None"
                    myReturn = Common.CEnumDefine.SendModeType.None
                ' An empty mode maps to NotRegistered, which is kept apart from the explicit text
                ' "None".
                Case ""
                    myReturn = Common.CEnumDefine.SendModeType.NotRegistered
                Case "SipFax"
                    myReturn = Common.CEnumDefine.SendModeType.SipFax
                Case "IPAddressFax"
                    myReturn = Common.CEnumDefine.SendModeType.IPAddressFax
                Case "WebDav"
                    myReturn = Common.CEnumDefine.SendModeType.WebDav
            End Select
            ' Single exit, reached for both matched and unmatched modes.
            Return myReturn
        End Function

        ''' <summary>
        ''' 送信グループをEnum型で返します。
        ''' </summary>
        Public Function WhatIsMySendGroup() As Common.CEnumDefine.SendGroupType
            ' Only the exact texts "Scan" and "Fax" map to a group; anything else, including an
            ' empty string, gives DoNotCare.
            Select Case mySendConfiguration.SendGroup
                Case "Scan"
                    Return Common.CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    Return Common.CEnumDefine.SendGroupType.Fax
                Case Else
                    Return Common.CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function
        ''' <summary>
        ''' 送信タイプがSCANであることを通知します。
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean
            ' Wraps WhatIsMySendGroup so callers can test for one group without handling
            ' DoNotCare.
            If WhatIsMySendGroup() = Common.CEnumDefine.SendGroupType.Scan Then Return True Else Return False
        End Function
        ''' <summary>
        ''' 送信タイプがFAXであることを通知します。
        ''' </summary>
        Public Function IsSendGroupFax() As Boolean
            ' Returns False for DoNotCare as well as for Scan.
            If WhatIsMySendGroup() = Common.CEnumDefine.SendGroupType.Fax Then Return True Else Return False
        End Function


        ''' <summary>
        ''' ファクスモデルをEnum型で返します。
        ''' </summary>
        Public Function WhatIsMyTargetModel() As Common.CEnumDefine.TargetModelType
            ' Only "Monochrome" and "Color" return explicitly. Any other model text reaches End
            ' Function, and the function yields the enum's default value, the member whose value
            ' is zero.
            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return Common.CEnumDefine.TargetModelType.Monochrome
                Case "Color"
                    Return Common.CEnumDefine.TargetModelType.Color
            End Select
        End Function
#End Region
#Region "CSV操作関連"
        ''' <summary>CSV出力用文字列リスト</summary>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection

        ''' <summary>
        ''' static初期化
        ''' </summary>
        Shared Sub New()
            ' Built once for the type. These 176 names must keep the same order as the path list
            ' in GetPackageDataRecord, because the nth header labels the nth value: "ProgramKeyNo"
            ' labels KeyNo, and "EMailTo" labels the e-mail ToInfo path.
            m_PackageDataName = New Collections.Specialized.StringCollection
            m_PackageDataName.Add("ProgramKeyNo") 'CSV上の項目名称
            m_PackageDataName.Add("Name") 'CSV上の項目名称
            m_PackageDataName.Add("SendGroup") 'CSV上の項目名称
            m_PackageDataName.Add("SendMode") 'CSV上の項目名称
            m_PackageDataName.Add("UseReferLicence") 'CSV上の項目名称
            m_PackageDataName.Add("ReferPossibleLevel") 'CSV上の項目名称
            m_PackageDataName.Add("ReferGroupNo") 'CSV上の項目名称
            m_PackageDataName.Add("EMailTo") 'CSV上の項目名称
            m_PackageDataName.Add("FTPUser") 'CSV上の項目名称
            m_PackageDataName.Add("FTPPassword") 'CSV上の項目名称
            m_PackageDataName.Add("FTPFolder") 'CSV上の項目名称
            m_PackageDataName.Add("FTPAddress") 'CSV上の項目名称
            m_PackageDataName.Add("FTPPortNo") 'CSV上の項目名称
            m_PackageDataName.Add("FTPProxy") 'CSV上の項目名称
            m_PackageDataName.Add("FTPAnonymous") 'CSV上の項目名称
            m_PackageDataName.Add("FTPPassive") 'CSV上の項目名称
            m_PackageDataName.Add("SMBHost") 'CSV上の項目名称
            m_PackageDataName.Add("SMBUser") 'CSV上の項目名称
            m_PackageDataName.Add("SMBPassword") 'CSV上の項目名称
            m_PackageDataName.Add("SMBFolder") 'CSV上の項目名称
            m_PackageDataName.Add("BoxName") 'CSV上の項目名称
            m_PackageDataName.Add("BoxID") 'CSV上の項目名称
            m_PackageDataName.Add("FaxPhoneNumber") 'CSV上の項目名称
            m_PackageDataName.Add("IfaxTo") 'CSV上の項目名称
            m_PackageDataName.Add("SipFaxPhoneNumber") 'CSV上の項目名称
            m_PackageDataName.Add("IPAddressFaxHost") 'CSV上の項目名称
            m_PackageDataName.Add("IPAddressFax PortNo") 'CSV上の項目名称
            m_PackageDataName.Add("AbbrNo") 'CSV上の項目名称
            m_PackageDataName.Add("GroupAbbrNo") 'CSV上の項目名称
            m_PackageDataName.Add("SmimeData") 'CSV上の項目名称
            m_PackageDataName.Add("FaxCapability") 'CSV上の項目名称
            m_PackageDataName.Add("FaxCommLineAuto") 'CSV上の項目名称
            m_PackageDataName.Add("FaxCommLineLine") 'CSV上の項目名称
            m_PackageDataName.Add("FaxOverseas") 'CSV上の項目名称
            m_PackageDataName.Add("FaxECM") 'CSV上の項目名称
            m_PackageDataName.Add("FaxV34Modem") 'CSV上の項目名称
            m_PackageDataName.Add("FaxCheck") 'CSV上の項目名称
            m_PackageDataName.Add("NetworkFaxModel") 'CSV上の項目名称
            m_PackageDataName.Add("IfaxCapability") 'CSV上の項目名称
            m_PackageDataName.Add("Resol200_100") 'CSV上の項目名称
            m_PackageDataName.Add("Resol200_200") 'CSV上の項目名称
            m_PackageDataName.Add("Resol400_400") 'CSV上の項目名称
            m_PackageDataName.Add("Resol600_600") 'CSV上の項目名称
            m_PackageDataName.Add("FaxOriginalWidth1") 'CSV上の項目名称
            m_PackageDataName.Add("FaxOriginalWidth2") 'CSV上の項目名称
            m_PackageDataName.Add("FaxOriginalWidth3") 'CSV上の項目名称
            m_PackageDataName.Add("Compression_Mh") 'CSV上の項目名称
            m_PackageDataName.Add("Compression_Mr") 'CSV上の項目名称
            m_PackageDataName.Add("Compression_Mmr") 'CSV上の項目名称
            m_PackageDataName.Add("EnableScanSetting") 'CSV上の項目名称
            m_PackageDataName.Add("EnableCommunicationSetting") 'CSV上の項目名称
            m_PackageDataName.Add("JobName") 'CSV上の項目名称
            m_PackageDataName.Add("ColorInfoAuto") 'CSV上の項目名称
            m_PackageDataName.Add("ColorInfoMode") 'CSV上の項目名称
            m_PackageDataName.Add("AutoExpo") 'CSV上の項目名称
            m_PackageDataName.Add("Brightness") 'CSV上の項目名称
            m_PackageDataName.Add("Density") 'CSV上の項目名称
            m_PackageDataName.Add("MonochromeDensity") 'CSV上の項目名称
            m_PackageDataName.Add("BackGroundDensity") 'CSV上の項目名称
            m_PackageDataName.Add("DuplexMode") 'CSV上の項目名称
            m_PackageDataName.Add("CoverAndDuplex") 'CSV上の項目名称
            m_PackageDataName.Add("DividedReading") 'CSV上の項目名称
            m_PackageDataName.Add("Thick") 'CSV上の項目名称
            m_PackageDataName.Add("NoImageAreaErase") 'CSV上の項目名称
            m_PackageDataName.Add("FullRangeImage") 'CSV上の項目名称
            m_PackageDataName.Add("DoneStamp") 'CSV上の項目名称
            m_PackageDataName.Add("OriginalOrientation") 'CSV上の項目名称
            m_PackageDataName.Add("OriginalImage") 'CSV上の項目名称
            m_PackageDataName.Add("OriginalSize_Auto") 'CSV上の項目名称
            m_PackageDataName.Add("OriginalSize_SizeCode") 'CSV上の項目名称
            m_PackageDataName.Add("OriginalSize_Dimension_X") 'CSV上の項目名称
            m_PackageDataName.Add("OriginalSize_Dimension_Y") 'CSV上の項目名称
            m_PackageDataName.Add("OriginalSize_FeedDirection") 'CSV上の項目名称
            m_PackageDataName.Add("SpecialOriginModeType") 'CSV上の項目名称
            m_PackageDataName.Add("Resolution") 'CSV上の項目名称
            m_PackageDataName.Add("FileFormat") 'CSV上の項目名称
            m_PackageDataName.Add("PdfMergeType") 'CSV上の項目名称
            m_PackageDataName.Add("OutputPageMode") 'CSV上の項目名称
            m_PackageDataName.Add("Zoom_Auto") 'CSV上の項目名称
            m_PackageDataName.Add("Zoom_X") 'CSV上の項目名称
            m_PackageDataName.Add("Zoom_Y") 'CSV上の項目名称
            m_PackageDataName.Add("OriginalErase_FrameErase") 'CSV上の項目名称
            m_PackageDataName.Add("OriginalErase_Center") 'CSV上の項目名称
            m_PackageDataName.Add("OriginalErase_Top") 'CSV上の項目名称
            m_PackageDataName.Add("OriginalErase_Bottom") 'CSV上の項目名称
            m_PackageDataName.Add("OriginalErase_Right") 'CSV上の項目名称
            m_PackageDataName.Add("OriginalErase_Left") 'CSV上の項目名称
            m_PackageDataName.Add("Bind_Auto") 'CSV上の項目名称
            m_PackageDataName.Add("Bind_Direction") 'CSV上の項目名称
            m_PackageDataName.Add("BookCopy_Enable") 'CSV上の項目名称
            m_PackageDataName.Add("BookCopy_BookCopyType") 'CSV上の項目名称
            m_PackageDataName.Add("BookCopy_Bind") 'CSV上の項目名称
            m_PackageDataName.Add("Stamp_Enable") 'CSV上の項目名称
            m_PackageDataName.Add("Stamp_Only1stPage") 'CSV上の項目名称
            m_PackageDataName.Add("Stamp_TypeSelect") 'CSV上の項目名称
            m_PackageDataName.Add("Stamp_Type") 'CSV上の項目名称
            m_PackageDataName.Add("Stamp_DownloadFileID") 'CSV上の項目名称
            m_PackageDataName.Add("Stamp_Position") 'CSV上の項目名称
            m_PackageDataName.Add("Stamp_Horizontal_Enable") 'CSV上の項目名称
            m_PackageDataName.Add("Stamp_Horizontal_Direction") 'CSV上の項目名称
            m_PackageDataName.Add("Stamp_Horizontal_Value") 'CSV上の項目名称
            m_PackageDataName.Add("Stamp_Vertical_Enable") 'CSV上の項目名称
            m_PackageDataName.Add("Stamp_Vertical_Direction") 'CSV上の項目名称
            m_PackageDataName.Add("Stamp_Vertical_Value") 'CSV上の項目名称
            m_PackageDataName.Add("Stamp_CharacterSize") 'CSV上の項目名称
            m_PackageDataName.Add("Stamp_Color") 'CSV上の項目名称
            m_PackageDataName.Add("DateStamp_Enable") 'CSV上の項目名称
            m_PackageDataName.Add("DateStamp_Only1stPage") 'CSV上の項目名称
            m_PackageDataName.Add("DateStamp_DateType") 'CSV上の項目名称
            m_PackageDataName.Add("DateStamp_TimeType") 'CSV上の項目名称
            m_PackageDataName.Add("DateStamp_CharacterPoint") 'CSV上の項目名称
            m_PackageDataName.Add("DateStamp_Position") 'CSV上の項目名称
            m_PackageDataName.Add("DateStamp_Horizontal_Enable") 'CSV上の項目名称
            m_PackageDataName.Add("DateStamp_Horizontal_Direction") 'CSV上の項目名称
            m_PackageDataName.Add("DateStamp_Horizontal_Value") 'CSV上の項目名称
            m_PackageDataName.Add("DateStamp_Vertical_Enable") 'CSV上の項目名称
            m_PackageDataName.Add("DateStamp_Vertical_Direction") 'CSV上の項目名称
            m_PackageDataName.Add("DateStamp_Vertical_Value") 'CSV上の項目名称
            m_PackageDataName.Add("DateStamp_Color") 'CSV上の項目名称
            m_PackageDataName.Add("PageStamp_Enable") 'CSV上の項目名称
            m_PackageDataName.Add("PageStamp_Type") 'CSV上の項目名称
            m_PackageDataName.Add("PageStamp_StartPage") 'CSV上の項目名称
            m_PackageDataName.Add("PageStamp_StartChapter") 'CSV上の項目名称
            m_PackageDataName.Add("PageStamp_Position") 'CSV上の項目名称
            m_PackageDataName.Add("PageStamp_Horizontal_Enable") 'CSV上の項目名称
            m_PackageDataName.Add("PageStamp_Horizontal_Direction") 'CSV上の項目名称
            m_PackageDataName.Add("PageStamp_Horizontal_Value") 'CSV上の項目名称
            m_PackageDataName.Add("PageStamp_Vertical_Enable") 'CSV上の項目名称
            m_PackageDataName.Add("PageStamp_Vertical_Direction") 'CSV上の項目名称
            m_PackageDataName.Add("PageStamp_Vertical_Value") 'CSV上の項目名称
            m_PackageDataName.Add("PageStamp_Color") 'CSV上の項目名称
            m_PackageDataName.Add("PageStamp_CharacterPoint") 'CSV上の項目名称
            m_PackageDataName.Add("HeaderFooterStamp_Enable") 'CSV上の項目名称
            m_PackageDataName.Add("HeaderFooterStamp_HeaderFooterID") 'CSV上の項目名称
            m_PackageDataName.Add("Notification") 'CSV上の項目名称
            m_PackageDataName.Add("EmailModeTo") 'CSV上の項目名称
            m_PackageDataName.Add("EmailInfoSubjectNo") 'CSV上の項目名称
            m_PackageDataName.Add("EmailInfoContentsNo") 'CSV上の項目名称
            m_PackageDataName.Add("Fcode") 'CSV上の項目名称
            m_PackageDataName.Add("TxSUB") 'CSV上の項目名称
            m_PackageDataName.Add("PasswordSend") 'CSV上の項目名称
            m_PackageDataName.Add("TxPWD") 'CSV上の項目名称
            m_PackageDataName.Add("Timer_Enable") 'CSV上の項目名称
            m_PackageDataName.Add("TimeAccessValue_Hour") 'CSV上の項目名称
            m_PackageDataName.Add("TimeAccessValue_Minute") 'CSV上の項目名称
            ' Columns follow no grouping by topic, so the WebDav columns come after the fax timer
            ' columns. A new column must go at the same position in both lists.
            m_PackageDataName.Add("WebDavUser") 'CSV上の項目名称
            m_PackageDataName.Add("WebDavPassword") 'CSV上の項目名称
            m_PackageDataName.Add("WebDavFolder") 'CSV上の項目名称
            m_PackageDataName.Add("WebDavAddress") 'CSV上の項目名称
            m_PackageDataName.Add("WebDavPortNo") 'CSV上の項目名称
            m_PackageDataName.Add("WebDavProxy") 'CSV上の項目名称
            m_PackageDataName.Add("WebDavSsl") 'CSV上の項目名称
            m_PackageDataName.Add("Compression_JpegColor") 'CSV上の項目名称
            m_PackageDataName.Add("Compression_JpegGray") 'CSV上の項目名称
            m_PackageDataName.Add("GroundAdjustmentMode") 'CSV上の項目名称
            m_PackageDataName.Add("PageUnit") 'CSV上の項目名称
            m_PackageDataName.Add("DateStamp_CharacterType") 'CSV上の項目名称
            m_PackageDataName.Add("PageStamp_CharacterType") 'CSV上の項目名称
            m_PackageDataName.Add("SearchablePdf_Enable") 'CSV上の項目名称
            m_PackageDataName.Add("SearchablePdf_SelectLanguage") 'CSV上の項目名称
            m_PackageDataName.Add("SearchablePdf_DirectionCorrectionSetting") 'CSV上の項目名称
            m_PackageDataName.Add("OutlinePdf") 'CSV上の項目名称
            m_PackageDataName.Add("EmailInfoAttachmentFileSetting") 'CSV上の項目名称
            m_PackageDataName.Add("PDF_A") 'CSV上の項目名称
            m_PackageDataName.Add("LinearizedPdf") 'CSV上の項目名称
            m_PackageDataName.Add("OfficeOpenXml_OcrEnable") 'CSV上の項目名称
            m_PackageDataName.Add("OfficeOpenXml_SelectLanguage") 'CSV上の項目名称
            m_PackageDataName.Add("OfficeOpenXml_DirectionCorrectionSetting") 'CSV上の項目名称
            m_PackageDataName.Add("WhitePaperRemoval") 'CSV上の項目名称
            m_PackageDataName.Add("FaxResolution") 'CSV上の項目名称
            m_PackageDataName.Add("ThinPaperOriginMode") 'CSV上の項目名称
            m_PackageDataName.Add("DespeckleOriginMode") 'CSV上の項目名称
            m_PackageDataName.Add("SearchablePdfAutoFileName") 'CSV上の項目名称
            m_PackageDataName.Add("OfficeOpenXml_ OutputType") 'CSV上の項目名称
            m_PackageDataName.Add("SignatureSetting_Signature") 'CSV上の項目名称
            m_PackageDataName.Add("SignatureSetting_EncryptionLevel") 'CSV上の項目名称
        End Sub


#Region "CSV操作データ取得"


        ''' <summary>
        ''' CSV向け項目名称を返します。
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim myStringBuilder As New System.Text.StringBuilder 'データ連結用Builder
            ' Every name except the last gets a trailing tab, then the last is appended bare. So
            ' three names A, B and C give A, tab, B, tab, C. An empty list would make index Count
            ' - 1 equal to -1.
            For li As Integer = 0 To m_PackageDataName.Count - 2
                myStringBuilder.Append((m_PackageDataName(li) & vbTab))
            Next
            myStringBuilder.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            ' Debug.WriteLine is conditional on the DEBUG symbol, so release builds skip this
            ' trace.
            Diagnostics.Debug.WriteLine(myStringBuilder.ToString)
            Return myStringBuilder.ToString
        End Function

        ''' <summary>
        ''' CSV向けデータを返します。
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim myStringBuilder As New System.Text.StringBuilder 'データ連結用Builder
            Dim myDataPath As String  '取得元のパス
            Dim myCount As Integer  'ループカウント用
            ' Each dotted path names a property chain starting at this key, listed in the same
            ' order as the shared header names.
            Dim myGetDataReferPath() As String = { _
                "KeyNo", _
                "Name", _
                "SendConfiguration.SendGroup", _
                "SendConfiguration.AddressInfo.SendMode", _
                 "ReferLicence.UseReferLicence", _
                 "ReferLicence.ReferPossibleLevel", _
                 "ReferLicence.ReferGroupNo", _
                "SendConfiguration.AddressInfo.EmailMode.ToInfo", _
                "SendConfiguration.AddressInfo.FtpServerMode.User", _
                "SendConfiguration.AddressInfo.FtpServerMode.Password", _
                "SendConfiguration.AddressInfo.FtpServerMode.Folder", _
                "SendConfiguration.AddressInfo.FtpServerMode.Address", _
                "SendConfiguration.AddressInfo.FtpServerMode.PortNo", _
                "SendConfiguration.AddressInfo.FtpServerMode.Proxy", _
                "SendConfiguration.AddressInfo.FtpServerMode.Anonymous", _
                "SendConfiguration.AddressInfo.FtpServerMode.Passive", _
                "SendConfiguration.AddressInfo.SmbMode.Host", _
                "SendConfiguration.AddressInfo.SmbMode.User", _
                "SendConfiguration.AddressInfo.SmbMode.Password", _
                "SendConfiguration.AddressInfo.SmbMode.Folder", _
                "SendConfiguration.AddressInfo.BoxMode.Name", _
                "SendConfiguration.AddressInfo.BoxMode.BoxID", _
                "SendConfiguration.AddressInfo.FaxMode.PhoneNumber", _
                "SendConfiguration.AddressInfo.IfaxMode.ToInfo", _
                "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber", _
                "SendConfiguration.AddressInfo.IPAddressFaxMode.Host", _
                "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo", _
                "SendConfiguration.AddressInfo.AbbrNo", _
                "SendConfiguration.AddressInfo.GroupAbbrNo", _
                "SendConfiguration.AddressInfo.SmimeData", _
                "FaxConfiguration.FaxCommonMode.FaxCapability", _
                "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo", _
                "FaxConfiguration.FaxCommonMode.CommLine.CommLine", _
                "FaxConfiguration.FaxCommonMode.Overseas", _
                "FaxConfiguration.FaxCommonMode.Ecm", _
                "FaxConfiguration.FaxCommonMode.V34Modem", _
                "FaxConfiguration.FaxCommonMode.Check", _
                "FaxConfiguration.NetworkFaxMode.Model", _
                "FaxConfiguration.IfaxMode.Capability.IfaxCapability", _
                "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100", _
                "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200", _
                "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400", _
                "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600", _
                "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1", _
                "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2", _
                "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3", _
                "FaxConfiguration.IfaxMode.Capability.Compression.Mh", _
                "FaxConfiguration.IfaxMode.Capability.Compression.Mr", _
                "FaxConfiguration.IfaxMode.Capability.Compression.Mmr", _
                "EnableScanSetting", _
                "EnableCommunicationSetting", _
                "JobCommonConfiguration.JobInfo.JobName", _
                "JobCommonConfiguration.ColorInfo.AutoInfo", _
                "JobCommonConfiguration.ColorInfo.Mode", _
                "JobCommonConfiguration.ImageAdjust.AutoExpo", _
                "JobCommonConfiguration.ImageAdjust.Brightness", _
                "JobCommonConfiguration.ImageAdjust.Density", _
                "JobCommonConfiguration.ImageAdjust.MonochromeDensity", _
                "JobCommonConfiguration.ImageAdjust.BackGroundDensity", _
                "ScanConfiguration.DuplexMode", _
                "ScanConfiguration.CoverAndDuplex", _
                "ScanConfiguration.DividedReading", _
                "ScanConfiguration.Thick", _
                "ScanConfiguration.NoImageAreaErase", _
                "ScanConfiguration.FullRangeImage", _
                "ScanConfiguration.DoneStamp", _
                "ScanConfiguration.OriginalOrientation.Direction", _
                "ScanConfiguration.OriginalImage.Type", _
                "ScanConfiguration.OriginalSize.AutoInfo", _
                "ScanConfiguration.OriginalSize.SizeCode", _
                "ScanConfiguration.OriginalSize.Dimension.X", _
                "ScanConfiguration.OriginalSize.Dimension.Y", _
                "ScanConfiguration.OriginalSize.FeedDirection", _
                "ScanConfiguration.SpecialOriginModeType", _
                "ScanConfiguration.Resolution.Type", _
                "ScanConfiguration.FileFormat", _
                "ScanConfiguration.PdfMergeType", _
                "ScanConfiguration.OutputPageMode", _
                "ScanConfiguration.Zoom.AutoInfo", _
                "ScanConfiguration.Zoom.XYZoom.X", _
                "ScanConfiguration.Zoom.XYZoom.Y", _
                "ScanConfiguration.OriginalErase.FrameErase", _
                "ScanConfiguration.OriginalErase.Center", _
                "ScanConfiguration.OriginalErase.Top", _
                "ScanConfiguration.OriginalErase.Bottom", _
                "ScanConfiguration.OriginalErase.Right", _
                "ScanConfiguration.OriginalErase.Left", _
                "ScanConfiguration.Bind.AutoInfo", _
                "ScanConfiguration.Bind.Direction", _
                "ScanConfiguration.BookCopy.Enable", _
                "ScanConfiguration.BookCopy.BookCopyType", _
                "ScanConfiguration.BookCopy.Bind", _
                "PrintConfiguration.TextPrintInfo.Stamp.Enable", _
                "PrintConfiguration.TextPrintInfo.Stamp.Only1stPage", _
                "PrintConfiguration.TextPrintInfo.Stamp.TypeSelect", _
                "PrintConfiguration.TextPrintInfo.Stamp.Type", _
                "PrintConfiguration.TextPrintInfo.Stamp.DownloadFileID", _
                "PrintConfiguration.TextPrintInfo.Stamp.Position", _
                "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Enable", _
                "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Direction", _
                "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Value", _
                "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Enable", _
                "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Direction", _
                "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Value", _
                "PrintConfiguration.TextPrintInfo.Stamp.CharacterSize", _
                "PrintConfiguration.TextPrintInfo.Stamp.Color", _
                "PrintConfiguration.TextPrintInfo.DateStamp.Enable", _
                "PrintConfiguration.TextPrintInfo.DateStamp.Only1stPage", _
                "PrintConfiguration.TextPrintInfo.DateStamp.DateType", _
                "PrintConfiguration.TextPrintInfo.DateStamp.TimeType", _
                "PrintConfiguration.TextPrintInfo.DateStamp.CharacterPoint", _
                "PrintConfiguration.TextPrintInfo.DateStamp.Position", _
                "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Enable", _
                "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Direction", _
                "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Value", _
                "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Enable", _
                "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Direction", _
                "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Value", _
                "PrintConfiguration.TextPrintInfo.DateStamp.Color", _
                "PrintConfiguration.TextPrintInfo.PageStamp.Enable", _
                "PrintConfiguration.TextPrintInfo.PageStamp.Type", _
                "PrintConfiguration.TextPrintInfo.PageStamp.StartPage", _
                "PrintConfiguration.TextPrintInfo.PageStamp.StartChapter", _
                "PrintConfiguration.TextPrintInfo.PageStamp.Position", _
                "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Enable", _
                "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Direction", _
                "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Value", _
                "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Enable", _
                "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Direction", _
                "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Value", _
                "PrintConfiguration.TextPrintInfo.PageStamp.Color", _
                "PrintConfiguration.TextPrintInfo.PageStamp.CharacterPoint", _
                "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable", _
                "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID", _
                "SendConfiguration.NotificationMode.Notification", _
                "SendConfiguration.NotificationMode.EmailMode.ToInfo", _
                "SendConfiguration.EmailInfo.SubjectNo", _
                "SendConfiguration.EmailInfo.ContentsNo", _
                "FaxConfiguration.FaxSendMode.FCode", _
                "FaxConfiguration.FaxSendMode.TxSUB", _
                "FaxConfiguration.FaxSendMode.PasswordSend", _
                "FaxConfiguration.FaxSendMode.TxPWD", _
                "FaxConfiguration.FaxSendMode.Timer.Enable", _
                "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour", _
                "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute", _
                "SendConfiguration.AddressInfo.WebDavMode.User", _
                "SendConfiguration.AddressInfo.WebDavMode.Password", _
                "SendConfiguration.AddressInfo.WebDavMode.Folder", _
                "SendConfiguration.AddressInfo.WebDavMode.Address", _
                "SendConfiguration.AddressInfo.WebDavMode.PortNo", _
                "SendConfiguration.AddressInfo.WebDavMode.Proxy", _
                "SendConfiguration.AddressInfo.WebDavMode.Ssl", _
                "FaxConfiguration.IfaxMode.Capability.Compression.JpegColor", _
                "FaxConfiguration.IfaxMode.Capability.Compression.JpegGray", _
                "JobCommonConfiguration.ImageAdjust.GroundAdjustmentMode", _
                "ScanConfiguration.PageUnit", _
                "PrintConfiguration.TextPrintInfo.DateStamp.CharacterType", _
                "PrintConfiguration.TextPrintInfo.PageStamp.CharacterType", _
                "ScanConfiguration.SearchablePdf.Enable", _
                "ScanConfiguration.SearchablePdf.SelectLanguage", _
                "ScanConfiguration.SearchablePdf.DirectionCorrectionSetting", _
                "ScanConfiguration.OutlinePdf", _
                "SendConfiguration.EmailInfo.AttachmentFileSetting", _
                "ScanConfiguration.Pdf_A", _
                "ScanConfiguration.LinearizedPdf", _
                "ScanConfiguration.OfficeOpenXml.OcrEnable", _
                "ScanConfiguration.OfficeOpenXml.SelectLanguage", _
                "ScanConfiguration.OfficeOpenXml.DirectionCorrectionSetting", _
                "ScanConfiguration.WhitePaperRemoval", _
                "ScanConfiguration.FaxResolution.Type", _
                "ScanConfiguration.ThinPaperOriginMode", _
                "ScanConfiguration.DespeckleOriginMode", _
                "ScanConfiguration.SearchablePdf.SearchablePdfAutoFileName", _
                "ScanConfiguration.OfficeOpenXml.OutputType", _
                "ScanConfiguration.SignatureSetting.Signature", _
                "ScanConfiguration.SignatureSetting.EncryptionLevel"}

            For myCount = 0 To myGetDataReferPath.Length - 1  'パスの数分ループ
                ' Paths are taken in array order, which is what keeps each value under its header.
                myDataPath = myGetDataReferPath(myCount)  '取得するパスの取り出し
                'データ連結
                myStringBuilder.Append(DataObjectUtility.CDataUtility.GetValueByPath(Me, myDataPath))
                ' The tab goes only between values, so N paths give N - 1 tabs and no trailing
                ' delimiter, matching GetPackageHeader.
                If myCount <> myGetDataReferPath.Length - 1 Then  '最後の要素でない時
                    myStringBuilder.Append(vbTab)  'デリミタを追加
                End If
            Next
            Diagnostics.Debug.WriteLine(myStringBuilder.ToString)
            Return myStringBuilder.ToString
        End Function
#Region "S/Mime"
        ''' <summary>
        ''' CSV向け項目名称を返します(SMIME)。
        ''' </summary>
        Public Shared Function GetSmimePackageHeader() As String
            ' A fixed four-column header; GetSmimePackageDataRecord emits its values in the same
            ' order.
            Return "AddressType" & vbTab & _
                    "AddressNo" & vbTab & _
                    "CertSize" & vbTab & _
                    "CertData"
        End Function
        ''' <summary>
        ''' CSV向けデータを返します(SMIME)。
        ''' </summary>
        Public Function GetSmimePackageDataRecord() As String
            ' Stays 0 when no certificate data is set.
            Dim myCertLength As Integer = 0
            Dim myCertData As String = Me.SendConfiguration.AddressInfo.CertificationData
            If Not Me.SendConfiguration.AddressInfo.CertificationData Is Nothing Then
                ' Half the text length. A 10-character value gives 5. The division yields a Double
                ' and Convert.ToInt32 rounds halves to even, so a length of 7 gives 4 and a length
                ' of 5 gives 2.
                myCertLength = Convert.ToInt32(myCertData.Length / 2)
            End If

            ' The address type is always the literal "ProgramKey", and the address number is the
            ' raw KeyNo rather than the padded DispKeyNo. The certificate text is passed to
            ' ConvertHexDataToMimeData even when it is Nothing.
            Return "ProgramKey" & vbTab & Me.KeyNo & vbTab & myCertLength & vbTab & _
                    DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(myCertData)
        End Function
#End Region
#End Region
#End Region
#End Region
    End Class
End Namespace
