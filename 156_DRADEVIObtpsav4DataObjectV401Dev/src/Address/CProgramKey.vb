' Holds one program key's settings for XML serialization: a key number and name, two enable flags
' and a reference-authority switch kept as strings, five setting groups (common job, scan, print,
' send, fax) and reference-permission data. The derived Boolean and display properties are marked
' XmlIgnore, so only the string fields and the groups are written. A new instance is reset through
' SetDefault and then given a fresh ReferLicence with reference authority on. Copy builds a deep
' copy group by group, and Equals compares every field except EditFlag. For export, the shared
' constructor builds an ordered list of column names once; GetPackageHeader joins that list with
' tabs, and GetPackageDataRecord writes one tab-separated row whose values match those names by
' position.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectUtility

Namespace Address
    ''' <summary>
    ''' [GS-PF] プログラムキー
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="ProgramKey")> _
    Public Class CProgramKey
        ''' <summary>[GS-PF] プログラムキー番号</summary>
        Private myKeyNo As String = ""
        ''' <summary> プログラムキー名称 </summary>
        Private myName As String = ""
        ''' <summary>参照認証有無</summary>
        Private myReferAuthority As String

        ''' <summary>プログラムキー番号の長さ</summary>
        Public Const LENGTH_NUMBER As Integer = 3
        ''' <summary>参照認証有無: 有り </summary>
        Public Const REFERAUTHORITY_ON As String = "On"
        ''' <summary>参照認証有無: 無し </summary>
        Public Const REFERAUTHORITY_OFF As String = "Off"
        ''' <summary>[GS-PF] プログラムキー番号</summary>
        Public Property KeyNo() As String
            Set(ByVal Value As String)
                myKeyNo = Value
            End Set
            Get
                Return myKeyNo
            End Get
        End Property

        ''' <summary> プログラムキー名称 </summary>
        Public Property Name() As String
            Set(ByVal Value As String)
                myName = Value
            End Set
            Get
                Return myName
            End Get
        End Property

        ''' <summary>参照認証有無</summary>
        Public Property ReferAuthority() As String
            Set(ByVal Value As String)
                ' Any string is accepted here, but IsEnableReferAuthority treats only a value
                ' equal to REFERAUTHORITY_ON as enabled. Anything else, including
                ' REFERAUTHORITY_OFF, other spellings or Nothing, reads as disabled.
                myReferAuthority = Value
            End Set
            Get
                Return myReferAuthority
            End Get
        End Property
        ''' <summary>スキャン設定制御 True:有り False:無し</summary>
        Private myEnableScanSetting As String = ""
        ''' <summary>
        ''' Kept as a string so it is serialized as text. IsEnableScanSetting gives the Boolean view
        ''' of it, and SetDefault stores "False" here, which CBool in that view can read back.
        ''' </summary>
        Public Property EnableScanSetting() As String
            Set(ByVal Value As String)
                myEnableScanSetting = Value
            End Set
            Get
                Return myEnableScanSetting
            End Get
        End Property

        '[GS-PF] プログラムキー通信設定制御　投入
        ''' <summary>[GS-PF] プログラムキー通信設定制御　True:有り False:無し</summary>
        Private myEnableCommunicationSetting As String = ""
        ''' <summary>
        ''' String counterpart of IsEnableCommunicationSetting. SetDefault stores "False", and
        ''' Equals compares it case-insensitively, so "False" and "false" count as the same value.
        ''' </summary>
        Public Property EnableCommunicationSetting() As String
            Set(ByVal Value As String)
                myEnableCommunicationSetting = Value
            End Set
            Get
                Return myEnableCommunicationSetting
            End Get
        End Property

        ''' <summary>項目グループ 共通ジョブ設定</summary>
        Private myJobCommonConfiguration As New CJobCommonConfiguration
        ''' <summary>
        ''' Each of the five group fields starts as a new instance from its initializer. SetDefault
        ''' resets these existing objects in place rather than replacing them, Copy replaces them
        ''' with the group's own Copy, and Equals delegates to the group's Equals.
        ''' </summary>
        Public Property JobCommonConfiguration() As CJobCommonConfiguration
            Set(ByVal Value As CJobCommonConfiguration)
                myJobCommonConfiguration = Value
            End Set
            Get
                Return myJobCommonConfiguration
            End Get
        End Property

        ''' <summary>項目グループ スキャン設定</summary>
        Private myScanConfiguration As New CScanConfiguration
        Public Property ScanConfiguration() As CScanConfiguration
            Set(ByVal Value As CScanConfiguration)
                myScanConfiguration = Value
            End Set
            Get
                Return myScanConfiguration
            End Get
        End Property

        ''' <summary>項目グループ プリント設定</summary>
        Private myPrintConfiguration As New CPrintConfiguration
        Public Property PrintConfiguration() As CPrintConfiguration
            Set(ByVal Value As CPrintConfiguration)
                myPrintConfiguration = Value
            End Set
            Get
                Return myPrintConfiguration
            End Get
        End Property

        ''' <summary>項目グループ:送信設定</summary>
        Private mySendConfiguration As New CSendConfiguration
        Public Property SendConfiguration() As CSendConfiguration
            Set(ByVal Value As CSendConfiguration)
                mySendConfiguration = Value
            End Set
            Get
                Return mySendConfiguration
            End Get
        End Property

        ''' <summary>項目グループ FAX設定</summary>
        Private myFaxConfiguration As New CFaxConfiguration
        Public Property FaxConfiguration() As CFaxConfiguration
            Set(ByVal Value As CFaxConfiguration)
                myFaxConfiguration = Value
            End Set
            Get
                Return myFaxConfiguration
            End Get
        End Property

        ''' <summary>編集状態フラグ</summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>
        ''' Starts as NotRegistered, so a freshly built key answers False to IsEntry, IsEdited,
        ''' IsError and IsExist until a caller sets another state. SetDefault(True) restores
        ''' NotRegistered, and Equals ignores this field entirely.
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
            Get
                Return myEditFlag
            End Get
        End Property


        ''' <summary>項目グループ:参照許可情報</summary>
        Private myReferLicence As CReferLicence
        ''' <summary>
        ''' Unlike the other groups this field has no initializer: the instance constructor creates
        ''' it after SetDefault runs. SetDefault never resets it, so a SetDefault call on an
        ''' existing key keeps its reference-permission data and ReferAuthority.
        ''' </summary>
        Public Property ReferLicence() As CReferLicence
            Set(ByVal Value As CReferLicence)
                myReferLicence = Value
            End Set
            Get
                Return myReferLicence
            End Get
        End Property

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            'DefaultValue設定
            SetDefault(False)
            ' SetDefault(False) leaves KeyNo and EditFlag at their field initializers ("" and
            ' NotRegistered), so only the name, flags and groups are reset here. ReferLicence must
            ' be created before Copy or Equals run, because both call members on it directly.
            myReferLicence = New CReferLicence
            'ReferAuthority=On 設定（デバイス情報より登録分）
            myReferAuthority = REFERAUTHORITY_ON
        End Sub

        ''' <summary>複製</summary>
        ''' <returns>複製オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CProgramKey
            ' The new object runs its own constructor first, so any field not assigned below would
            ' keep constructor defaults. Here every stored field is assigned, and strings can be
            ' shared because they are immutable.
            Dim copyObj As New CProgramKey
            With copyObj
                .KeyNo = Me.KeyNo
                .Name = Me.Name
                .EditFlag = Me.EditFlag
                ''PRO-481 プログラムキースキャン、通信設定制御追加
                .EnableScanSetting = Me.EnableScanSetting
                .EnableCommunicationSetting = Me.EnableCommunicationSetting

                ' Each group's Copy is used instead of assigning the reference, so editing a group
                ' on the copy does not change this key. This also means every group must be
                ' non-Nothing when Copy is called.
                .JobCommonConfiguration = Me.JobCommonConfiguration.Copy
                .ScanConfiguration = Me.ScanConfiguration.Copy
                .PrintConfiguration = Me.PrintConfiguration.Copy
                .SendConfiguration = Me.SendConfiguration.Copy
                .FaxConfiguration = Me.FaxConfiguration.Copy

                ''''CModel.Refersシートにコンポーネント項目及び連動項目追加する対応
                ''''Email_NetworkFax都道府県設定用項目追加
                .ReferLicence = Me.ReferLicence.Copy
                ' Assigned after ReferLicence so the copy keeps this key's authority value and not
                ' the REFERAUTHORITY_ON set by its constructor. For example, a source key with
                ' "Off" yields a copy with "Off".
                .ReferAuthority = Me.ReferAuthority

            End With
            Return copyObj
        End Function

        ''' <summary>比較</summary>
        ''' <param name="objInfo"></param>
        ''' <returns>一致：true</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CProgramKey) As Boolean
            ' Checks run in order and the first mismatch returns False, so later groups are not
            ' visited. Plain String.Equals comparisons are ordinal and case-sensitive: a name
            ' "Key" does not match "key". EditFlag is not compared, so two keys that differ only
            ' in edit state are equal here.
            With objInfo
                '同一プログラムキーでなければ、falseを返却します。
                If Me.KeyNo.Equals(.KeyNo) = False Then
                    Return False
                End If


                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If

                '[GS-PF] プログラムキー スキャン設定制御 投入
                If Me.EnableScanSetting.ToLower.Equals(.EnableScanSetting.ToLower) = False Then
                    Return False
                End If

                '[GS-PF] プログラムキー通信設定制御 投入
                If Me.EnableCommunicationSetting.ToLower.Equals(.EnableCommunicationSetting.ToLower) = False Then
                    Return False
                End If

                '共通ジョブ設定が同一でなければ、falseを返却します。
                If Me.JobCommonConfiguration.Equals(.JobCommonConfiguration) = False Then
                    Return False
                End If

                'スキャン設定が同一でなければ、falseを返却します。
                If Me.ScanConfiguration.Equals(.ScanConfiguration) = False Then
                    Return False
                End If

                'プリント設定が同一でなければ、falseを返却します。
                If Me.PrintConfiguration.Equals(.PrintConfiguration) = False Then
                    Return False
                End If

                '送信設定が同一でなければ、falseを返却します。
                If Me.SendConfiguration.Equals(.SendConfiguration) = False Then
                    Return False
                End If

                'FAX設定が同一でなければ、falseを返却します。
                If Me.FaxConfiguration.Equals(.FaxConfiguration) = False Then
                    Return False
                End If
                ''''CUser.ReferPossibleLevelシートにコンポーネント項目及び連動項目追加する対応
                ''''プログラムキー情報 新規追加パラメータでの比較処理
                If Me.ReferLicence.Equals(.ReferLicence) = False Then
                    Return False
                End If
                ''''CModel.Refersシートにコンポーネント項目及び連動項目追加する対応
                ''''Email_NetworkFax都道府県設定用項目追加
                If Me.ReferAuthority.Equals(.ReferAuthority) = False Then
                    Return False
                End If

            End With
            ' Reached only when every compared field and group matched.
            Return True
        End Function

        ''' <summary> 情報を初期化します </summary>
        ''' <param name="_DoInit">プログラムキー番号、編集フラグを初期化する場合はTrue、それ以外はFalse</param>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' プログラムキー番号、編集フラグ は_DoInitがTrueの場合のみ初期化する
            If _DoInit Then
                ' プログラムキー番号
                myKeyNo = ""
                ' 編集状態フラグ
                myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If

            ' プログラムキー名称
            myName = ""
            ' Assigning a Boolean to these String fields stores its text form "False", which keeps
            ' the Boolean views readable through CBool right after a reset.
            myEnableScanSetting = False
            myEnableCommunicationSetting = False
            '初期化処理にPacks/Addressオブジェクトの初期化処理を行う

            myJobCommonConfiguration.SetDefault()
            myScanConfiguration.SetDefault()
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myPrintConfiguration.SetDefault()

        End Sub


        ''' <summary>表示用のプログラムキー番号文字列 KeyNoを0埋めした文字列</summary>
        <XmlIgnore()> _
        Public ReadOnly Property DispKeyNo() As String
            Get
                ' Pads a numeric key to three digits for display: "5" becomes "005" and "12"
                ' becomes "012". PadLeft never truncates, so "1234" stays "1234". A non-numeric or
                ' empty KeyNo gives "". The width 3 matches LENGTH_NUMBER.
                If IsNumeric(myKeyNo) Then
                    Return myKeyNo.PadLeft(3, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        '[GS-PF] プログラムキー 通信設定制御　Boolean値追加
        ''' <summary>通信設定制御</summary>
        <XmlIgnore()> _
        Public Property IsEnableCommunicationSetting() As Boolean
            Get
                ' CBool converts the stored text, so the field must hold text CBool accepts, such
                ' as "True" or "False". SetDefault and this property's setter both store such
                ' text.
                Return CBool(myEnableCommunicationSetting)
            End Get
            Set(ByVal Value As Boolean)
                ' The Boolean is stored in its text form, "True" or "False", so the string
                ' property and this Boolean view always describe the same value.
                myEnableCommunicationSetting = Value
            End Set
        End Property

        ''' <summary> [GS-PF] プログラムキー設定 Boolean値追加</summary>
        <XmlIgnore()> _
        Public Property IsEnableScanSetting() As Boolean
            Get
                Return CBool(myEnableScanSetting)
            End Get
            Set(ByVal Value As Boolean)
                myEnableScanSetting = Value
            End Set
        End Property


        '-- Pack同等実装

        ''' <summary>EditFlag が Packs として存在している状態を表す種類の時はTrue, それ以外はFalse</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' True for the three states in which the key exists as a normal entry: Registered,
            ' Modified and Appended. Deleted, NotRegistered and every other state give False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Registered
                    Return True
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case CEnumDefine.EEditFlag.Appended
                    Return True
                Case CEnumDefine.EEditFlag.Deleted
                    Return False
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary></summary>
        ''' <returns></returns>
        ''' <remarks>編集状態フラグの状態から、編集すべき状態かを識別する</remarks>
        Public Function IsEdited() As Boolean
            ' True for the three states that mark a pending change (Modified, Appended and
            ' Deleted). Registered is excluded because it has nothing to apply; NotRegistered and
            ' error states are excluded as well.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return (True)
                Case CEnumDefine.EEditFlag.Appended
                    Return (True)
                Case CEnumDefine.EEditFlag.Deleted
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function

        ''' <summary></summary>
        ''' <returns></returns>
        ''' <remarks>EditFlag が エラーデータとして存在している状態を表す種類の時はTrue, それ以外はFalse</remarks>
        Public Function IsError() As Boolean
            ' Both error states count, including the duplicate-error case, so a key rejected as a
            ' duplicate is still reported as existing by IsExist.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function
        ''' <summary>オブジェクトが存在するかを返す（正常 または エラー あり）</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' A key exists when it is a normal entry or an error entry, so only Deleted,
            ' NotRegistered and states outside both checks return False. Or evaluates both calls,
            ' which has no side effects here.
            Return (IsEntry() Or IsError())
        End Function
        ''' <summary>参照認証有無</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnableReferAuthority() As Boolean
            Get
                ' Only a value equal to REFERAUTHORITY_ON counts as enabled. The constructor sets
                ' that value, so a new key reads True until changed.
                If ReferAuthority = REFERAUTHORITY_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes through the ReferAuthority property, so the stored text is always one of
                ' the two constants after this setter runs.
                If Value Then
                    ReferAuthority = REFERAUTHORITY_ON
                Else
                    ReferAuthority = REFERAUTHORITY_OFF
                End If
            End Set
        End Property
        ''' <summary>送信方法種類がわかるように列挙型で返します</summary>
        ''' <remarks></remarks>
        Public Function WhatIsMySendMode() As CEnumDefine.SendModeType 'Enum
            Dim stringSendMode As String
            Dim enumSendMode As CEnumDefine.SendModeType
            ' Reads the send mode text from the send group and maps each known spelling onto its
            ' enum member. The lookup goes through SendConfiguration.AddressInfo, so both must be
            ' non-Nothing.
            stringSendMode = Me.mySendConfiguration.AddressInfo.SendMode
            Select Case stringSendMode
                Case "Email"
                    enumSendMode = CEnumDefine.SendModeType.Email
                Case "Ftp"
                    enumSendMode = CEnumDefine.SendModeType.Ftp
                Case "Smb"
                    enumSendMode = CEnumDefine.SendModeType.Smb
                Case "Fax"
                    enumSendMode = CEnumDefine.SendModeType.Fax
                Case "Box"
                    enumSendMode = CEnumDefine.SendModeType.Box
                Case "Ifax"
                    enumSendMode = CEnumDefine.SendModeType.Ifax
                Case "Abbr"
                    enumSendMode = CEnumDefine.SendModeType.Abbr
                Case "GroupAbbr"
                    enumSendMode = CEnumDefine.SendModeType.GroupAbbr
                Case "UniversalSend"
                    enumSendMode = CEnumDefine.SendModeType.UniversalSend
                Case "None"
                    enumSendMode = CEnumDefine.SendModeType.None
                ' An empty mode is treated as no send information and maps to NotRegistered, which
                ' is distinct from the explicit "None" text mapping to None.
                Case "" 'SendInfoが存在しない場合
                    enumSendMode = CEnumDefine.SendModeType.NotRegistered
                Case "SipFax"
                    enumSendMode = CEnumDefine.SendModeType.SipFax
                Case "IPAddressFax"
                    enumSendMode = CEnumDefine.SendModeType.IPAddressFax
                Case "WebDav"
                    enumSendMode = CEnumDefine.SendModeType.WebDav
            End Select
            ' Text that matches no case leaves enumSendMode at the enum's default value, the
            ' member whose value is zero, since the variable is never otherwise assigned.
            Return enumSendMode
        End Function

        ''' <summary></summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            ' Only "Scan" and "Fax" are recognized; any other text, including an empty one,
            ' becomes DoNotCare.
            Select Case Me.mySendConfiguration.SendGroup
                Case "Scan"
                    Return CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    Return CEnumDefine.SendGroupType.Fax
                Case Else
                    Return CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary></summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupScan() As Boolean
            ' Both IsSendGroup checks derive from WhatIsMySendGroup, so a key whose group is
            ' DoNotCare answers False to both.
            If Me.WhatIsMySendGroup = CEnumDefine.SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary></summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupFax() As Boolean
            If Me.WhatIsMySendGroup = CEnumDefine.SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>ネットワークFAXモードの種類がわかるように列挙型で返します</summary>
        ''' <remarks></remarks>
        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType 'Enum
            Dim stringModel As String
            Dim enumModel As CEnumDefine.TargetModelType
            ' Reads the network FAX model text from the fax group and accepts only "Monochrome"
            ' and "Color".
            stringModel = Me.myFaxConfiguration.NetworkFaxMode.Model
            Select Case stringModel
                Case "Monochrome"
                    enumModel = CEnumDefine.TargetModelType.Monochrome
                Case "Color"
                    enumModel = CEnumDefine.TargetModelType.Color
            End Select
            ' Any other model text leaves enumModel at the enum's default value, the member whose
            ' value is zero.
            Return enumModel
        End Function

        '-- PSA プラグインが参照する 単一化 Pack 逆引き 定義 ----------------------
        Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection()
        ''' <summary>
        ''' Runs once, before the class is first used, and fills the shared column-name list for the
        ''' export header. Each name here labels the value at the same position in the path array of
        ''' GetPackageDataRecord; both hold 152 entries in the same order. Adding, removing or
        ''' reordering a name without the matching path shifts every later column.
        ''' </summary>
        Shared Sub New()
            'PacksのSW定数名、『_Audio』は不要
            m_PackageDataName.Add("ProgramKeyNo")
            m_PackageDataName.Add("Name")
            m_PackageDataName.Add("SendGroup")
            m_PackageDataName.Add("SendMode")
            '参照認証
            m_PackageDataName.Add("UseReferLicence")
            m_PackageDataName.Add("ReferPossibleLevel")
            m_PackageDataName.Add("ReferGroupNo")   'net.Enet.etwork項目コードの706と722、どちらが採用されかわからないため不明

            m_PackageDataName.Add("EMailTo")
            m_PackageDataName.Add("FTPUser")
            m_PackageDataName.Add("FTPPassword")
            m_PackageDataName.Add("FTPFolder")
            m_PackageDataName.Add("FTPAddress")
            m_PackageDataName.Add("FTPPortNo")
            m_PackageDataName.Add("FTPProxy")
            m_PackageDataName.Add("FTPAnonymous")
            m_PackageDataName.Add("FTPPassive")
            'ネットワークFAX構成より追加
            m_PackageDataName.Add("SMBHost")
            'ネットワークFAX構成より追加
            m_PackageDataName.Add("SMBUser")
            'ネットワークFAX構成より追加
            m_PackageDataName.Add("SMBPassword")
            'ネットワークFAX構成より追加
            m_PackageDataName.Add("SMBFolder")
            'ネットワークFAX構成より追加
            m_PackageDataName.Add("BoxName")
            'ネットワークFAX構成より追加
            m_PackageDataName.Add("BoxID")
            'ネットワークFAX構成より追加
            m_PackageDataName.Add("FaxPhoneNumber")
            m_PackageDataName.Add("IfaxTo")
            m_PackageDataName.Add("SipFaxPhoneNumber")
            m_PackageDataName.Add("IPAddressFaxHost")
            ' This column name contains a space and is written to the header exactly as it is
            ' here.
            m_PackageDataName.Add("IPAddressFax PortNo")
            m_PackageDataName.Add("AbbrNo")
            m_PackageDataName.Add("GroupAbbrNo")

            ' Column 30 of the row. The certificate data itself is exported separately through
            ' GetSmimePackageDataRecord.
            m_PackageDataName.Add("SmimeData") '''''CSmimeCertification.Certificateシートにコンポーネント項目及び連動項目追加する対応
            'ネットワークFAX構成より追加
            m_PackageDataName.Add("FaxCapability")
            'ネットワークFAX構成より追加
            m_PackageDataName.Add("FaxCommLineAuto")
            'ネットワークFAX構成より追加
            m_PackageDataName.Add("FaxCommLineLine")
            'ネットワークFAX構成より追加
            m_PackageDataName.Add("FaxOverseas")
            'ネットワークFAX構成より追加
            m_PackageDataName.Add("FaxECM")
            'ネットワークFAX構成より追加
            m_PackageDataName.Add("FaxV34Modem")
            'ネットワークFAX構成より追加
            m_PackageDataName.Add("FaxCheck")
            'ネットワークFAX構成より追加
            m_PackageDataName.Add("NetworkFaxModel")


            'ネットワークFAX構成より追加
            m_PackageDataName.Add("IfaxCapability")
            'ネットワークFAX構成より追加
            m_PackageDataName.Add("Resol200_100")
            'ネットワークFAX構成より追加
            m_PackageDataName.Add("Resol200_200")
            'ネットワークFAX構成より追加
            m_PackageDataName.Add("Resol400_400")
            'ネットワークFAX構成より追加
            m_PackageDataName.Add("Resol600_600")
            'ネットワークFAX構成より追加
            m_PackageDataName.Add("FaxOriginalWidth1")
            'ネットワークFAX構成より追加
            m_PackageDataName.Add("FaxOriginalWidth2")
            'ネットワークFAX構成より追加
            m_PackageDataName.Add("FaxOriginalWidth3")
            'ネットワークFAX構成より追加
            m_PackageDataName.Add("Compression_Mh")
            'ネットワークFAX構成より追加
            m_PackageDataName.Add("Compression_Mr")
            'ネットワークFAX構成より追加
            m_PackageDataName.Add("Compression_Mmr")

            '[GS-PF] プログラムキー通信設定制御・スキャン設定制御　投入
            m_PackageDataName.Add("EnableScanSetting")
            ' These two columns carry the raw string flags, so a row shows the stored text such as
            ' "False" rather than a converted Boolean.
            m_PackageDataName.Add("EnableCommunicationSetting")

            m_PackageDataName.Add("JobName")
            m_PackageDataName.Add("ColorInfoAuto")
            m_PackageDataName.Add("ColorInfoMode")

            '''' UI Spec 1.11　処理による反映
            '' キャラクター情報　投入　STARTS
            ' 2016/06/02 
            m_PackageDataName.Add("AutoExpo")
            m_PackageDataName.Add("Brightness")
            m_PackageDataName.Add("Density")
            m_PackageDataName.Add("MonochromeDensity")
            m_PackageDataName.Add("BackGroundDensity")
            m_PackageDataName.Add("DuplexMode")
            m_PackageDataName.Add("CoverAndDuplex")
            m_PackageDataName.Add("DividedReading")
            m_PackageDataName.Add("Thick")
            m_PackageDataName.Add("NoImageAreaErase")
            m_PackageDataName.Add("FullRangeImage")
            m_PackageDataName.Add("DoneStamp")
            m_PackageDataName.Add("OriginalOrientation")
            m_PackageDataName.Add("OriginalImage")
            m_PackageDataName.Add("OriginalSize_Auto")
            m_PackageDataName.Add("OriginalSize_SizeCode")
            m_PackageDataName.Add("OriginalSize_Dimension_X")
            m_PackageDataName.Add("OriginalSize_Dimension_Y")
            m_PackageDataName.Add("OriginalSize_FeedDirection")
            m_PackageDataName.Add("SpecialOriginModeType")
            m_PackageDataName.Add("Resolution")
            m_PackageDataName.Add("FileFormat")
            m_PackageDataName.Add("PdfMergeType")

            m_PackageDataName.Add("OutputPageMode")
            m_PackageDataName.Add("Zoom_Auto")
            m_PackageDataName.Add("Zoom_X")
            m_PackageDataName.Add("Zoom_Y")
            m_PackageDataName.Add("OriginalErase_FrameErase")
            m_PackageDataName.Add("OriginalErase_Center")
            m_PackageDataName.Add("OriginalErase_Top")
            m_PackageDataName.Add("OriginalErase_Bottom")
            m_PackageDataName.Add("OriginalErase_Right")
            m_PackageDataName.Add("OriginalErase_Left")
            m_PackageDataName.Add("Bind_Auto")
            m_PackageDataName.Add("Bind_Direction")
            m_PackageDataName.Add("BookCopy_Enable")
            m_PackageDataName.Add("BookCopy_BookCopyType")
            m_PackageDataName.Add("BookCopy_Bind")
            '' UI Spec 1.11　処理による反映
            '' キャラクター情報　投入　ENDS

            m_PackageDataName.Add("Stamp_Enable")
            m_PackageDataName.Add("Stamp_Only1stPage")
            m_PackageDataName.Add("Stamp_TypeSelect")
            m_PackageDataName.Add("Stamp_Type")
            m_PackageDataName.Add("Stamp_DownloadFileID")
            m_PackageDataName.Add("Stamp_Position")
            m_PackageDataName.Add("Stamp_Horizontal_Enable")
            m_PackageDataName.Add("Stamp_Horizontal_Direction")
            m_PackageDataName.Add("Stamp_Horizontal_Value")
            m_PackageDataName.Add("Stamp_Vertical_Enable")
            m_PackageDataName.Add("Stamp_Vertical_Direction")
            m_PackageDataName.Add("Stamp_Vertical_Value")
            m_PackageDataName.Add("Stamp_CharacterSize")
            m_PackageDataName.Add("Stamp_Color")

            m_PackageDataName.Add("DateStamp_Enable")
            m_PackageDataName.Add("DateStamp_Only1stPage")
            m_PackageDataName.Add("DateStamp_DateType")
            m_PackageDataName.Add("DateStamp_TimeType")
            '' UI Spec 1.11　処理による反映
            '' キャラクター情報　投入　STARTS
            'データ追加
            m_PackageDataName.Add("DateStamp_CharacterPoint")
            '' UI Spec 1.11　処理による反映
            '' キャラクター情報　投入　ENDS
            m_PackageDataName.Add("DateStamp_Position")
            m_PackageDataName.Add("DateStamp_Horizontal_Enable")
            m_PackageDataName.Add("DateStamp_Horizontal_Direction")
            m_PackageDataName.Add("DateStamp_Horizontal_Value")
            m_PackageDataName.Add("DateStamp_Vertical_Enable")
            m_PackageDataName.Add("DateStamp_Vertical_Direction")
            m_PackageDataName.Add("DateStamp_Vertical_Value")
            m_PackageDataName.Add("DateStamp_Color")

            m_PackageDataName.Add("PageStamp_Enable")
            m_PackageDataName.Add("PageStamp_Type")
            m_PackageDataName.Add("PageStamp_StartPage")
            m_PackageDataName.Add("PageStamp_StartChapter")
            m_PackageDataName.Add("PageStamp_Position")
            m_PackageDataName.Add("PageStamp_Horizontal_Enable")
            m_PackageDataName.Add("PageStamp_Horizontal_Direction")
            m_PackageDataName.Add("PageStamp_Horizontal_Value")
            m_PackageDataName.Add("PageStamp_Vertical_Enable")
            m_PackageDataName.Add("PageStamp_Vertical_Direction")
            m_PackageDataName.Add("PageStamp_Vertical_Value")
            m_PackageDataName.Add("PageStamp_Color")
            '' UI Spec 1.11　処理による反映
            '' キャラクター情報　投入　STARTS
            'データ追加
            m_PackageDataName.Add("PageStamp_CharacterPoint")
            '' UI Spec 1.11　処理による反映
            '' キャラクター情報　投入　ENDS
            m_PackageDataName.Add("HeaderFooterStamp_Enable")
            m_PackageDataName.Add("HeaderFooterStamp_HeaderFooterID")

            m_PackageDataName.Add("Notification")
            m_PackageDataName.Add("EmailModeTo")
            m_PackageDataName.Add("EmailInfoSubjectNo")
            m_PackageDataName.Add("EmailInfoContentsNo")

            m_PackageDataName.Add("Fcode")
            m_PackageDataName.Add("TxSUB")
            'FAX送信設定　パスワード送信
            m_PackageDataName.Add("PasswordSend")
            m_PackageDataName.Add("TxPWD")
            m_PackageDataName.Add("Timer_Enable")
            m_PackageDataName.Add("TimeAccessValue_Hour")
            m_PackageDataName.Add("TimeAccessValue_Minute")
            'WebDav
            m_PackageDataName.Add("WebDavUser")
            m_PackageDataName.Add("WebDavPassword")
            m_PackageDataName.Add("WebDavFolder")
            m_PackageDataName.Add("WebDavAddress")
            m_PackageDataName.Add("WebDavPortNo")
            m_PackageDataName.Add("WebDavProxy")
            m_PackageDataName.Add("WebDavSsl")
        End Sub

        ''' <summary>ヘッダー部を返します</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String
            ' Joins the shared names with tabs and no trailing tab. For example, the names A, B, C
            ' give "A<tab>B<tab>C".
            Dim list As System.Text.StringBuilder = New System.Text.StringBuilder()
            Dim fieldIndex As Integer
            ' The loop stops one short of the end so the last name can be appended without a
            ' separator. This needs the list to be non-empty, which the shared constructor
            ' guarantees.
            For fieldIndex = 0 To m_PackageDataName.Count - 2
                list.Append(m_PackageDataName(fieldIndex) & vbTab)
            Next
            ' Appends the final name with no tab after it, so the header has exactly one fewer tab
            ' than it has names.
            list.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return list.ToString()
        End Function

        ''' <summary>Pack 形式の文字列を返します</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord() As String
            ' Builds one tab-separated row for this key by resolving each dotted path against this
            ' object. The path array must stay aligned, position for position, with the names in
            ' the shared constructor so each value falls under its header.
            Dim strPackageData As System.Text.StringBuilder = New System.Text.StringBuilder()
            Dim strFieldName As String
            Dim fieldIndex As Integer
            'PacksのSW定数名、『_Audio』は不要
            Dim strFieldPath() As String = {"KeyNo", _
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
                                            "SendConfiguration.NotificationMode.EmailMode.To", _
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
                                            "SendConfiguration.AddressInfo.WebDavMode.Ssl" _
                                            }
            ' Walks the paths in array order, so the value order in the row is fixed by this
            ' array.
            For fieldIndex = 0 To strFieldPath.Length - 1
                strFieldName = strFieldPath(fieldIndex)
                ' CDataUtility.GetValueByPath resolves the dotted path starting from this object,
                ' and its result is appended as the column value; KeyNo is exported as stored, not
                ' in the padded DispKeyNo form.
                strPackageData.Append(CDataUtility.GetValueByPath(Me, strFieldName))
                ' A tab goes after every value except the last, matching the header's layout of
                ' one fewer tab than columns.
                If fieldIndex <> strFieldPath.Length - 1 Then
                    strPackageData.Append(vbTab)
                End If
            Next
            Return strPackageData.ToString()
        End Function

        ''' <summary>Pack 形式の証明書ヘッダーを返します</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetSmimePackageHeader() As String
            ' Fixed four-column header for certificate rows, matching the four values written by
            ' GetSmimePackageDataRecord.
            Return "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
        End Function

        ''' <summary>Pack 形式の証明書文字列を返します</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSmimePackageDataRecord() As String
            'Certificate
            Dim certSize As Integer = 0
            ' The certificate text is taken as stored on the send group's address information; its
            ' length sets the size column.
            Dim strSmimeData As String
            strSmimeData = Me.SendConfiguration.AddressInfo.CertificationData
            ' When no certificate text is stored, certSize stays 0.
            If Not Me.SendConfiguration.AddressInfo.CertificationData Is Nothing Then
                ' Every two characters count as one unit of size, for example 6 characters give 3.
                ' Dividing with / yields a Double and Convert.ToInt32 rounds halves to the nearest
                ' even number, so 5 characters give 2.5, which rounds to 2.
                certSize = Convert.ToInt32(strSmimeData.Length / 2)
            End If
            ' Row columns follow the certificate header: the literal type ProgramKey, the unpadded
            ' KeyNo, the computed size and the certificate text after
            ' CDataUtility.ConvertHexDataToMimeData.
            Return "ProgramKey" & vbTab & Me.KeyNo & vbTab & certSize & vbTab & CDataUtility.ConvertHexDataToMimeData(strSmimeData)
        End Function

    End Class
End Namespace
