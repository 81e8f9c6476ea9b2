Imports System.Xml.Serialization

Namespace Address

    ''' <summary>
    ''' プログラムキーオブジェクト（要素格納クラス）
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="ProgramKey")> _
    Public Class CProgramKey

        ''' <summary>
        ''' Key number as entered, kept unpadded; DispKeyNo adds leading zeros for display, while
        ''' GetPackageDataRecord and the certificate row write this raw value. Only SetDefault(True)
        ''' clears it again.
        ''' </summary>
        Private myKeyNo As String = ""
        ''' <summary>
        ''' Name text; SetDefault resets it to empty in both of its modes, unlike the key number.
        ''' </summary>
        Private myName As String = ""
        ''' <summary>
        ''' No initializer, but the constructor sets it to REFERAUTHORITY_ON right after SetDefault;
        ''' SetDefault never touches it, so resetting an existing key keeps its current authority.
        ''' </summary>
        Private myReferAuthority As String
        ''' <summary>
        ''' Serialized as text, normally "True" or "False"; the constructor's SetDefault call
        ''' replaces the empty start value with "False". IsEnableScanSetting is the Boolean view and
        ''' parses this string with CBool.
        ''' </summary>
        Private myEnableScanSetting As String = "" 'Boolean
        ''' <summary>
        ''' Same text convention as the scan flag; IsEnableCommunicationSetting converts it, and
        ''' Equals compares it ignoring letter case.
        ''' </summary>
        Private myEnableCommunicationSetting As String = "" 'Boolean
        ''' <summary>
        ''' The five configuration objects are created by their initializers before the constructor
        ''' body runs, so SetDefault, Copy and Equals can call into them directly; assigning Nothing
        ''' through a property makes those later calls throw NullReferenceException.
        ''' </summary>
        Private myJobCommonConfiguration As New Parameter.CJobCommonConfiguration 'ジョブ共通設定
        Private myScanConfiguration As New Parameter.CScanConfiguration 'スキャン設定
        Private myPrintConfiguration As New Parameter.CPrintConfiguration 'プリント設定
        ''' <summary>
        ''' WhatIsMySendMode reads AddressInfo.SendMode and WhatIsMySendGroup reads SendGroup from
        ''' this object, and the certificate row reads AddressInfo.CertificationData from it.
        ''' </summary>
        Private mySendConfiguration As New Parameter.CSendConfiguration 'スキャン送信先設定
        ''' <summary>
        ''' WhatIsMyTargetModel reads NetworkFaxMode.Model from this object.
        ''' </summary>
        Private myFaxConfiguration As New Parameter.CFaxConfiguration 'FAX送信設定
        ''' <summary>
        ''' Edit state, starting at NotRegistered; IsEntry, IsEdited, IsError and IsExist classify
        ''' it and Copy carries it over, but Equals does not compare it, so two keys differing only
        ''' in edit state compare equal.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>
        ''' Stays Nothing until the constructor creates it; Copy calls its Copy and Equals calls its
        ''' Equals, so it has to hold an object whenever either runs.
        ''' </summary>
        Private myReferLicence As Parameter.CReferLicence 'プログラムキー参照権限
        ''' <summary>
        ''' Target width for DispKeyNo: a numeric key number shorter than three characters is
        ''' left-padded with zeros, so "7" shows as "007".
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3  '文字数(3桁)
        '参照権限
        Public Const REFERAUTHORITY_ON As String = "On"  '有り
        ''' <summary>
        ''' Written when IsEnableReferAuthority is set to False; the raw ReferAuthority property
        ''' still accepts any other text, which Equals compares exactly.
        ''' </summary>
        Public Const REFERAUTHORITY_OFF As String = "Off"  '無し

        ''' <summary>
        ''' Pass-through; Equals compares it with String.Equals, which is case-sensitive, and throws
        ''' if this side has been set to Nothing.
        ''' </summary>
        Public Property KeyNo() As String
            Get
                Return myKeyNo
            End Get
            Set(ByVal Value As String)
                myKeyNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Pass-through to myName; compared case-sensitively in Equals, so "Scan1" and "scan1" are
        ''' different names.
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' Raw text of the reference authority, serialized as is; IsEnableReferAuthority is the
        ''' Boolean view over the same field and recognizes only "On".
        ''' </summary>
        Public Property ReferAuthority() As String
            Get
                Return myReferAuthority
            End Get
            Set(ByVal Value As String)
                myReferAuthority = Value
            End Set
        End Property

        ''' <summary>
        ''' Accepts any text, but IsEnableScanSetting throws InvalidCastException on a value CBool
        ''' cannot parse, such as an empty string.
        ''' </summary>
        Public Property EnableScanSetting() As String
            Get
                Return Me.myEnableScanSetting
            End Get
            Set(ByVal Value As String)
                myEnableScanSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Same rule as EnableScanSetting: any text is stored, and only text CBool can read works
        ''' with IsEnableCommunicationSetting.
        ''' </summary>
        Public Property EnableCommunicationSetting() As String
            Get
                Return Me.myEnableCommunicationSetting
            End Get
            Set(ByVal Value As String)
                myEnableCommunicationSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' The setter stores the reference it is given, so the caller and this key share that
        ''' object afterwards; Copy of this key calls the nested Copy instead of sharing.
        ''' </summary>
        Public Property JobCommonConfiguration() As Parameter.CJobCommonConfiguration
            Get
                Return Me.myJobCommonConfiguration
            End Get
            Set(ByVal Value As Parameter.CJobCommonConfiguration)
                Me.myJobCommonConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' Holds the scan options exported from the ScanConfiguration paths in
        ''' GetPackageDataRecord; shared by reference like the other configuration setters.
        ''' </summary>
        Public Property ScanConfiguration() As Parameter.CScanConfiguration
            Get
                Return Me.myScanConfiguration
            End Get
            Set(ByVal Value As Parameter.CScanConfiguration)
                Me.myScanConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' Source of the PrintConfiguration.TextPrintInfo stamp paths in the export; SetDefault
        ''' resets it last.
        ''' </summary>
        Public Property PrintConfiguration() As Parameter.CPrintConfiguration
            Get
                Return Me.myPrintConfiguration
            End Get
            Set(ByVal Value As Parameter.CPrintConfiguration)
                Me.myPrintConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' Its SendGroup and AddressInfo.SendMode strings drive WhatIsMySendGroup and
        ''' WhatIsMySendMode, so replacing this object changes both answers at once.
        ''' </summary>
        Public Property SendConfiguration() As Parameter.CSendConfiguration
            Get
                Return Me.mySendConfiguration
            End Get
            Set(ByVal Value As Parameter.CSendConfiguration)
                Me.mySendConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' Replacing this object also changes what WhatIsMyTargetModel returns, since that method
        ''' reads NetworkFaxMode.Model from it.
        ''' </summary>
        Public Property FaxConfiguration() As Parameter.CFaxConfiguration
            Get
                Return Me.myFaxConfiguration
            End Get
            Set(ByVal Value As Parameter.CFaxConfiguration)
                Me.myFaxConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' Set by callers to record the entry's state; IsEntry, IsEdited and IsError read the field
        ''' directly, and IsExist combines two of them.
        ''' </summary>
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal Value As Common.CEnumDefine.EEditFlag)
                Me.myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' Exported through the paths ReferLicence.UseReferLicence, ReferLicence.ReferPossibleLevel
        ''' and ReferLicence.ReferGroupNo at positions 4 to 6 of GetPackageDataRecord.
        ''' </summary>
        Public Property ReferLicence() As Parameter.CReferLicence
            Get
                Return Me.myReferLicence
            End Get
            Set(ByVal Value As Parameter.CReferLicence)
                Me.myReferLicence = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Field initializers have already set the key number to empty and the edit state to
            ' NotRegistered, so False skips clearing them again and only resets the name, writes
            ' "False" to both flag strings and resets the nested configurations.
            SetDefault(False)
            ' Created after SetDefault because SetDefault does not touch the licence; Copy and
            ' Equals rely on it existing.
            myReferLicence = New Parameter.CReferLicence
            ' New keys start with reference authority on, so IsEnableReferAuthority returns True
            ' until a caller changes it.
            myReferAuthority = REFERAUTHORITY_ON
        End Sub

        ''' <summary>
        ''' コピー作成
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CProgramKey

            ' Constructing the copy runs the full default setup first; every member it sets is
            ' then overwritten below, so none of those defaults survive into the result.
            Dim ret As New CProgramKey

            With ret
                ' Strings are immutable, so sharing the source's string instances cannot let a
                ' later edit of one key leak into the other.
                .KeyNo = KeyNo
                .Name = Name
                ' Edit state is copied as well, so a copy of a Deleted or OnError entry keeps that
                ' classification in IsEntry, IsEdited and IsError.
                .EditFlag = EditFlag
                'ジョブ共通設定
                .EnableScanSetting = EnableScanSetting
                .EnableCommunicationSetting = EnableCommunicationSetting
                ' Each nested object is replaced by what its own Copy returns rather than by the
                ' source's reference, unlike assigning through the configuration setters.
                .JobCommonConfiguration = JobCommonConfiguration.Copy
                .ScanConfiguration = ScanConfiguration.Copy
                .PrintConfiguration = PrintConfiguration.Copy
                .SendConfiguration = SendConfiguration.Copy
                .FaxConfiguration = FaxConfiguration.Copy

                ' Throws NullReferenceException if the source's ReferLicence was set to Nothing.
                .ReferLicence = ReferLicence.Copy()
                ' Assigned after the copy's constructor set it to "On", so the source value wins,
                ' whether "Off" or any other text.
                .ReferAuthority = ReferAuthority

            End With

            Return ret

        End Function

        ''' <summary>
        ''' オブジェクトの内容比較
        ''' </summary>
        ''' <param name="objInfo">CProgramKeyオブジェクト</param>
        ''' <returns>True:一致　false:不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CProgramKey) As Boolean

            'KeyNo[KeyInfo + Number]
            If KeyNo.Equals(objInfo.KeyNo) = False Then Return False
            'Name[ProgramKeyName]
            If Name.Equals(objInfo.Name) = False Then Return False
            'EnableScanSetting
            If EnableScanSetting.ToLower.Equals(objInfo.EnableScanSetting.ToLower) = False Then Return False
            'EnableCommunicationSetting
            If EnableCommunicationSetting.ToLower.Equals(objInfo.EnableCommunicationSetting.ToLower) = False Then Return False
            'ジョブ共通設定
            If (JobCommonConfiguration.Equals(objInfo.JobCommonConfiguration) = False) Then Return False
            'スキャン設定
            If (ScanConfiguration.Equals(objInfo.ScanConfiguration) = False) Then Return False
            'プリント設定
            If (PrintConfiguration.Equals(objInfo.PrintConfiguration) = False) Then Return False
            'スキャン送信先設定
            If (SendConfiguration.Equals(objInfo.SendConfiguration) = False) Then Return False
            'FAX送信設定
            If (FaxConfiguration.Equals(objInfo.FaxConfiguration) = False) Then Return False

            'プログラムキー参照権限
            If (Not Me.ReferLicence.Equals(objInfo.ReferLicence)) Then Return False

            ' Like each check above, this returns False at the first mismatch, in the order key
            ' number, name, the two flag strings, the five nested configurations, the licence and
            ' this authority text. Key number, name and authority are compared case-sensitively,
            ' while the flag strings are lowered first, so "True" and "TRUE" match. EditFlag is
            ' never compared, and a Nothing argument throws NullReferenceException on the first
            ' check.
            If (ReferAuthority.Equals(objInfo.ReferAuthority) = False) Then Return False

            ' Reached only when all eleven checks have passed.
            Return True
        End Function

        ''' <summary>
        ''' 各項目を初期化します
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)

            ' True also clears the key number and edit state, turning the entry back into an
            ' unregistered slot; False keeps both, which the constructor relies on because the
            ' field initializers already set the same values.
            If (_DoInit = True) Then
                myKeyNo = ""
                ' With NotRegistered, IsEntry, IsEdited, IsError and IsExist all return False.
                myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            End If

            ' The name is cleared in both modes.
            myName = ""

            ' CStr(False) yields "False", the text that the Boolean wrappers parse back with
            ' CBool.
            myEnableScanSetting = CStr(False)
            myEnableCommunicationSetting = CStr(False)

            'ジョブ共通設定
            myJobCommonConfiguration.SetDefault()
            ' Each nested object resets itself through its own SetDefault; the objects are reused,
            ' not replaced, so any outside reference to them sees the reset.
            myScanConfiguration.SetDefault()
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            ' The reference licence and reference authority are left as they are in both modes.
            myPrintConfiguration.SetDefault()

        End Sub

        ''' <summary>
        ''' 1～20のキーナンバーを3桁の文字列にして返します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public ReadOnly Property DispKeyNo() As String
            Get
                ' IsNumeric guards the padding: "5" becomes "005" and "12" becomes "012", while
                ' "123" or a longer number is returned unchanged because PadLeft never truncates.
                If (IsNumeric(myKeyNo) = True) Then
                    Return myKeyNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    ' A key number that IsNumeric rejects, including the empty start value,
                    ' displays as an empty string rather than as zeros.
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' ログインユーザー情報設定(True:設定/False:解除)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnableCommunicationSetting() As Boolean
            ' ※2008/2/25 受け渡し時Booleanタイプを文字列(String=True/False)として取り扱う
            Get
                ' CBool accepts "True" or "False" in any letter case and also numeric text, so "1"
                ' reads as True; text it cannot parse, including an empty string, throws
                ' InvalidCastException.
                Return CBool(myEnableCommunicationSetting)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr on a Boolean writes "True" or "False", which keeps the string property
                ' within what this getter can parse.
                myEnableCommunicationSetting = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' ジョブ共通設定(True:設定/False:解除)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnableScanSetting() As Boolean
            ' ※2008/2/25 受け渡し時Booleanタイプを文字列(String=True/False)として取り扱う
            Get
                ' Same conversion as IsEnableCommunicationSetting: "false" or "0" read as False,
                ' and text CBool cannot parse throws InvalidCastException.
                Return CBool(myEnableScanSetting)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes "True" or "False"; Equals lowers both sides, so this matches a stored
                ' "true" from elsewhere.
                myEnableScanSetting = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' 登録されているかを調べます
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean

            ' Modified, Appended and Registered count as present entries; NotRegistered, Deleted,
            ' the two error states and any other value fall through to the final Return False.
            Select Case Me.myEditFlag

                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Registered
                    Return True

                Case Else

            End Select

            Return False

        End Function

        ''' <summary>
        ''' 編集されているかを調べます
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean

            ' Registered returns False here while Deleted returns True, the reverse of IsEntry for
            ' those two states; Modified and Appended are True in both.
            Select Case Me.myEditFlag

                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Deleted
                    Return True

                Case Else

            End Select

            Return False

        End Function

        ''' <summary>
        ''' キー番号が重複しているかを調べるエラーかを調べます。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean

            ' Only OnError and OnErrorDuplicate qualify; an entry in either state still counts in
            ' IsExist even though IsEntry is False for it.
            Select Case Me.myEditFlag

                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True

                Case Else

            End Select

            Return False

        End Function

        ''' <summary>
        ''' 削除していないキーナンバーであればTrue、削除された扱いのキーナンバーであればFalseを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean

            ' Uses Or, not OrElse, so IsError runs even when IsEntry is already True; both only
            ' read the edit flag. The result is True for Modified, Appended, Registered, OnError
            ' and OnErrorDuplicate, and False for NotRegistered and Deleted.
            Return Me.IsEntry Or Me.IsError

        End Function

        ''' <summary>
        ''' プログラムキー参照権限を設定/解除（True:設定/False:解除）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnableReferAuthority() As Boolean

            Get

                ' Compares against "On" only; "Off", Nothing or any other text gives False.
                If (myReferAuthority = REFERAUTHORITY_ON) Then
                    Return True
                End If
                Return False

            End Get

            Set(ByVal Value As Boolean)

                ' Unlike the raw ReferAuthority setter, this only ever writes "On" or "Off".
                If (Value = True) Then
                    myReferAuthority = REFERAUTHORITY_ON
                Else
                    myReferAuthority = REFERAUTHORITY_OFF
                End If

            End Set

        End Property

#Region "送信モードの状態判断"
        ''' <summary>
        ''' Getしてくる文字列とEnumの名前は一致していなくてはならない。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendMode() As Common.CEnumDefine.SendModeType
            ' Starts at the enum's default value, which is what the function returns when SendMode
            ' matches none of the cases below.
            Dim rSendModeType As Common.CEnumDefine.SendModeType
            ' Each case text equals the name of the enum member it maps to, except the empty
            ' string, which maps to NotRegistered; a SendMode of Nothing also takes that case
            ' because VB string comparison treats Nothing as empty.
            Select Case mySendConfiguration.AddressInfo.SendMode
                Case "Email"
                    rSendModeType = Common.CEnumDefine.SendModeType.Email
                Case "Ftp"
                    rSendModeType = Common.CEnumDefine.SendModeType.Ftp
                Case "Smb"
                    rSendModeType = Common.CEnumDefine.SendModeType.Smb
                Case "Fax"
                    rSendModeType = Common.CEnumDefine.SendModeType.Fax
                Case "Box"
                    rSendModeType = Common.CEnumDefine.SendModeType.Box
                Case "Ifax"
                    rSendModeType = Common.CEnumDefine.SendModeType.Ifax
                Case "Abbr"
                    rSendModeType = Common.CEnumDefine.SendModeType.Abbr
                Case "GroupAbbr"
                    rSendModeType = Common.CEnumDefine.SendModeType.GroupAbbr
                Case "UniversalSend"
                    rSendModeType = Common.CEnumDefine.SendModeType.UniversalSend
                Case "None"
                    rSendModeType = Common.CEnumDefine.SendModeType.None
                Case ""
                    rSendModeType = Common.CEnumDefine.SendModeType.NotRegistered
                Case "SipFax"
                    rSendModeType = Common.CEnumDefine.SendModeType.SipFax
                Case "IPAddressFax"
                    rSendModeType = Common.CEnumDefine.SendModeType.IPAddressFax
                ' There is no Case Else: a SendMode string without its own case returns the
                ' default value from the declaration, so a new SendModeType member needs a case
                ' here.
                Case "WebDav"
                    rSendModeType = Common.CEnumDefine.SendModeType.WebDav
            End Select
            Return (rSendModeType)
        End Function

        ''' <summary>
        ''' 送信先グループを返す。Getしてくる文字列とEnumの名前を一致していなくてはならない。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendGroup() As Common.CEnumDefine.SendGroupType
            ' Unlike WhatIsMySendMode this has a Case Else, so every SendGroup string, empty or
            ' Nothing included, yields one of three values.
            Dim rSendGroupType As Common.CEnumDefine.SendGroupType

            Select Case mySendConfiguration.SendGroup
                Case "Scan"
                    rSendGroupType = Common.CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    rSendGroupType = Common.CEnumDefine.SendGroupType.Fax
                Case Else
                    ' Any text other than "Scan" or "Fax" lands here.
                    rSendGroupType = Common.CEnumDefine.SendGroupType.DoNotCare
            End Select

            Return rSendGroupType
        End Function

        ''' <summary>
        ''' スキャングループですか?
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupScan() As Boolean
            ' Built on WhatIsMySendGroup, so a DoNotCare group makes both this and IsSendGroupFax
            ' return False.
            If WhatIsMySendGroup() = Common.CEnumDefine.SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' FAXグループですか?
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupFax() As Boolean
            ' True only when WhatIsMySendGroup maps SendGroup to Fax.
            If WhatIsMySendGroup() = Common.CEnumDefine.SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' モノ？カラー？
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyTargetModel() As Common.CEnumDefine.TargetModelType
            ' There is no fallback member here: a Model other than "Monochrome" or "Color" leaves
            ' this at the enum's default value.
            Dim rTargetModelType As Common.CEnumDefine.TargetModelType
            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    rTargetModelType = Common.CEnumDefine.TargetModelType.Monochrome
                Case "Color"
                    rTargetModelType = Common.CEnumDefine.TargetModelType.Color
                Case Else
                    ' Exit Select only leaves the block; the default value from the declaration is
                    ' returned.
                    Exit Select
            End Select
            Return (rTargetModelType)
        End Function
#End Region

        ''' <summary>
        ''' Header names for the tab-separated export, filled once by the shared constructor and not
        ''' changed anywhere else; the name at each position labels the value read by the path at
        ''' the same position in GetPackageDataRecord.
        ''' </summary>
        Private Shared m_PackageDataName As Specialized.StringCollection
        ''' <summary>
        ''' Runs once, before the first use of the class, so GetPackageHeader always sees all 174
        ''' names. Order is the contract with GetPackageDataRecord: position 0 is ProgramKeyNo for
        ''' the KeyNo path, position 49 is EnableScanSetting for the EnableScanSetting path, and the
        ''' list ends with OfficeOpenXml_ OutputType at position 173.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName = New Specialized.StringCollection
            ' Position 0, the header for the KeyNo path.
            m_PackageDataName.Add("ProgramKeyNo")
            m_PackageDataName.Add("Name")
            m_PackageDataName.Add("SendGroup")
            m_PackageDataName.Add("SendMode")
            ' Positions 4 to 6 head the three ReferLicence paths.
            m_PackageDataName.Add("UseReferLicence")
            m_PackageDataName.Add("ReferPossibleLevel")
            m_PackageDataName.Add("ReferGroupNo")

            '------------------------------------------------------
            m_PackageDataName.Add("EMailTo")
            ' The FTP names fill positions 8 to 15 and follow the eight FtpServerMode paths in the
            ' same order.
            m_PackageDataName.Add("FTPUser")
            m_PackageDataName.Add("FTPPassword")
            m_PackageDataName.Add("FTPFolder")
            m_PackageDataName.Add("FTPAddress")
            m_PackageDataName.Add("FTPPortNo")
            m_PackageDataName.Add("FTPProxy")
            m_PackageDataName.Add("FTPAnonymous")
            m_PackageDataName.Add("FTPPassive")

            ' Positions 16 to 19 head the four SmbMode paths.
            m_PackageDataName.Add("SMBHost")
            m_PackageDataName.Add("SMBUser")
            m_PackageDataName.Add("SMBPassword")
            m_PackageDataName.Add("SMBFolder")

            m_PackageDataName.Add("BoxName")
            m_PackageDataName.Add("BoxID")

            ' Positions 22 to 26 head the destination paths of the fax, Ifax, SIP fax and IP
            ' address fax modes.
            m_PackageDataName.Add("FaxPhoneNumber")
            m_PackageDataName.Add("IfaxTo")
            m_PackageDataName.Add("SipFaxPhoneNumber")
            m_PackageDataName.Add("IPAddressFaxHost")
            m_PackageDataName.Add("IPAddressFax PortNo")

            m_PackageDataName.Add("AbbrNo")
            '------------------------------------------------------
            m_PackageDataName.Add("GroupAbbrNo")
            ' Position 29, matched to AddressInfo.SmimeData; the certificate row from
            ' GetSmimePackageDataRecord is a separate export with its own header.
            m_PackageDataName.Add("SmimeData")
            m_PackageDataName.Add("FaxCapability")
            '------------------------------------------------------
            m_PackageDataName.Add("FaxCommLineAuto")
            m_PackageDataName.Add("FaxCommLineLine")
            '------------------------------------------------------
            m_PackageDataName.Add("FaxOverseas")
            m_PackageDataName.Add("FaxECM")
            m_PackageDataName.Add("FaxV34Modem")
            m_PackageDataName.Add("FaxCheck")
            m_PackageDataName.Add("NetworkFaxModel")
            m_PackageDataName.Add("IfaxCapability")
            '------------------------------------------------------
            m_PackageDataName.Add("Resol200_100")
            m_PackageDataName.Add("Resol200_200")
            m_PackageDataName.Add("Resol400_400")
            m_PackageDataName.Add("Resol600_600")
            '------------------------------------------------------
            m_PackageDataName.Add("FaxOriginalWidth1")
            m_PackageDataName.Add("FaxOriginalWidth2")
            m_PackageDataName.Add("FaxOriginalWidth3")
            '------------------------------------------------------
            m_PackageDataName.Add("Compression_Mh")
            m_PackageDataName.Add("Compression_Mr")
            m_PackageDataName.Add("Compression_Mmr")
            '------------------------------------------------------
            m_PackageDataName.Add("EnableScanSetting")
            ' Positions 49 and 50; their paths name the string properties, not the XmlIgnore
            ' Boolean wrappers.
            m_PackageDataName.Add("EnableCommunicationSetting")
            '------------------------------------------------------
            m_PackageDataName.Add("JobName")
            ' Positions 51 to 58 head the job-common paths under JobInfo, ColorInfo and
            ' ImageAdjust.
            m_PackageDataName.Add("ColorInfoAuto")
            m_PackageDataName.Add("ColorInfoMode")
            m_PackageDataName.Add("AutoExpo")
            m_PackageDataName.Add("Brightness")
            m_PackageDataName.Add("Density")
            m_PackageDataName.Add("MonochromeDensity")
            m_PackageDataName.Add("BackGroundDensity")
            '------------------------------------------------------
            m_PackageDataName.Add("DuplexMode")
            ' Positions 59 to 67 head the scan paths from DuplexMode to OriginalImage; the last
            ' two read the Direction and Type members of their objects.
            m_PackageDataName.Add("CoverAndDuplex")
            m_PackageDataName.Add("DividedReading")
            m_PackageDataName.Add("Thick")
            m_PackageDataName.Add("NoImageAreaErase")
            m_PackageDataName.Add("FullRangeImage")
            m_PackageDataName.Add("DoneStamp")
            m_PackageDataName.Add("OriginalOrientation")
            m_PackageDataName.Add("OriginalImage")
            '------------------------------------------------------
            m_PackageDataName.Add("OriginalSize_Auto")
            ' The OriginalSize block fills positions 68 to 72, with Dimension_X and Dimension_Y
            ' matched to OriginalSize.Dimension.X and .Y.
            m_PackageDataName.Add("OriginalSize_SizeCode")
            m_PackageDataName.Add("OriginalSize_Dimension_X")
            m_PackageDataName.Add("OriginalSize_Dimension_Y")
            m_PackageDataName.Add("OriginalSize_FeedDirection")
            '------------------------------------------------------
            m_PackageDataName.Add("SpecialOriginModeType")
            ' Position 74, matched to ScanConfiguration.Resolution.Type rather than to the
            ' Resolution object itself.
            m_PackageDataName.Add("Resolution")
            m_PackageDataName.Add("FileFormat")
            m_PackageDataName.Add("PdfMergeType")
            m_PackageDataName.Add("OutputPageMode")
            '------------------------------------------------------
            m_PackageDataName.Add("Zoom_Auto")
            '------------------------------------------------------
            m_PackageDataName.Add("Zoom_X")
            ' Zoom_X and Zoom_Y, at positions 79 and 80, head the Zoom.XYZoom.X and .Y paths.
            m_PackageDataName.Add("Zoom_Y")
            '------------------------------------------------------
            m_PackageDataName.Add("OriginalErase_FrameErase")
            ' The six OriginalErase names fill positions 81 to 86.
            m_PackageDataName.Add("OriginalErase_Center")
            m_PackageDataName.Add("OriginalErase_Top")
            m_PackageDataName.Add("OriginalErase_Bottom")
            m_PackageDataName.Add("OriginalErase_Right")
            m_PackageDataName.Add("OriginalErase_Left")
            '------------------------------------------------------
            m_PackageDataName.Add("Bind_Auto")
            m_PackageDataName.Add("Bind_Direction")
            '------------------------------------------------------
            m_PackageDataName.Add("BookCopy_Enable")
            m_PackageDataName.Add("BookCopy_BookCopyType")
            m_PackageDataName.Add("BookCopy_Bind")
            '------------------------------------------------------
            m_PackageDataName.Add("Stamp_Enable")
            ' Stamp columns start at position 92 and map to
            ' PrintConfiguration.TextPrintInfo.Stamp; the Horizontal and Vertical names below read
            ' Stamp.PositionAdjust.Horizontal and .Vertical.
            m_PackageDataName.Add("Stamp_Only1stPage")
            m_PackageDataName.Add("Stamp_TypeSelect")
            m_PackageDataName.Add("Stamp_Type")
            m_PackageDataName.Add("Stamp_DownloadFileID")
            m_PackageDataName.Add("Stamp_Position")
            '------------------------------------------------------
            m_PackageDataName.Add("Stamp_Horizontal_Enable")
            m_PackageDataName.Add("Stamp_Horizontal_Direction")
            m_PackageDataName.Add("Stamp_Horizontal_Value")
            '------------------------------------------------------
            m_PackageDataName.Add("Stamp_Vertical_Enable")
            m_PackageDataName.Add("Stamp_Vertical_Direction")
            m_PackageDataName.Add("Stamp_Vertical_Value")
            '------------------------------------------------------
            m_PackageDataName.Add("Stamp_CharacterSize")
            m_PackageDataName.Add("Stamp_Color")
            '------------------------------------------------------
            m_PackageDataName.Add("DateStamp_Enable")
            ' DateStamp columns start at position 106 and follow the same layout as Stamp, ending
            ' with DateStamp_Color at 118.
            m_PackageDataName.Add("DateStamp_Only1stPage")
            m_PackageDataName.Add("DateStamp_DateType")
            m_PackageDataName.Add("DateStamp_TimeType")
            m_PackageDataName.Add("DateStamp_CharacterPoint")
            m_PackageDataName.Add("DateStamp_Position")
            '------------------------------------------------------
            m_PackageDataName.Add("DateStamp_Horizontal_Enable")
            m_PackageDataName.Add("DateStamp_Horizontal_Direction")
            m_PackageDataName.Add("DateStamp_Horizontal_Value")
            '------------------------------------------------------
            m_PackageDataName.Add("DateStamp_Vertical_Enable")
            m_PackageDataName.Add("DateStamp_Vertical_Direction")
            m_PackageDataName.Add("DateStamp_Vertical_Value")
            '------------------------------------------------------
            m_PackageDataName.Add("DateStamp_Color")
            '------------------------------------------------------
            m_PackageDataName.Add("PageStamp_Enable")
            ' PageStamp columns start at position 119; unlike Stamp and DateStamp there is no
            ' Only1stPage entry, and the path list has none either.
            m_PackageDataName.Add("PageStamp_Type")
            m_PackageDataName.Add("PageStamp_StartPage")
            m_PackageDataName.Add("PageStamp_StartChapter")
            m_PackageDataName.Add("PageStamp_Position")
            '------------------------------------------------------
            m_PackageDataName.Add("PageStamp_Horizontal_Enable")
            m_PackageDataName.Add("PageStamp_Horizontal_Direction")
            m_PackageDataName.Add("PageStamp_Horizontal_Value")
            '------------------------------------------------------
            m_PackageDataName.Add("PageStamp_Vertical_Enable")
            m_PackageDataName.Add("PageStamp_Vertical_Direction")
            m_PackageDataName.Add("PageStamp_Vertical_Value")
            '------------------------------------------------------
            m_PackageDataName.Add("PageStamp_Color")
            m_PackageDataName.Add("PageStamp_CharacterPoint")
            '------------------------------------------------------
            m_PackageDataName.Add("HeaderFooterStamp_Enable")
            ' Positions 132 and 133 head the HeaderFooterStamp paths.
            m_PackageDataName.Add("HeaderFooterStamp_HeaderFooterID")
            '------------------------------------------------------
            m_PackageDataName.Add("Notification")
            ' Positions 134 to 144 mix notification, email text and fax sending paths; EmailModeTo
            ' heads NotificationMode.EmailMode.ToInfo and Fcode heads FaxSendMode.FCode.
            m_PackageDataName.Add("EmailModeTo")
            m_PackageDataName.Add("EmailInfoSubjectNo")
            m_PackageDataName.Add("EmailInfoContentsNo")
            m_PackageDataName.Add("Fcode")
            m_PackageDataName.Add("TxSUB")
            m_PackageDataName.Add("PasswordSend")
            m_PackageDataName.Add("TxPWD")
            m_PackageDataName.Add("Timer_Enable")
            m_PackageDataName.Add("TimeAccessValue_Hour")
            m_PackageDataName.Add("TimeAccessValue_Minute")
            '------------------------------------------------------
            m_PackageDataName.Add("WebDavUser")
            ' The seven WebDav names fill positions 145 to 151, matched to the WebDavMode paths.
            m_PackageDataName.Add("WebDavPassword")
            m_PackageDataName.Add("WebDavFolder")
            m_PackageDataName.Add("WebDavAddress")
            m_PackageDataName.Add("WebDavPortNo")
            m_PackageDataName.Add("WebDavProxy")
            m_PackageDataName.Add("WebDavSsl")
            '------------------------------------------------------
            m_PackageDataName.Add("Compression_JpegColor")
            ' These follow the WebDav block, so the JpegColor, JpegGray and GroundAdjustmentMode
            ' columns sit at positions 152 to 154 although their paths belong to the fax
            ' capability and job-common groups.
            m_PackageDataName.Add("Compression_JpegGray")
            m_PackageDataName.Add("GroundAdjustmentMode")
            '------------------------------------------------------
            m_PackageDataName.Add("PageUnit")
            '------------------------------------------------------
            m_PackageDataName.Add("DateStamp_CharacterType")
            ' Positions 156 and 157, after PageUnit at 155, head the DateStamp and PageStamp
            ' CharacterType paths.
            m_PackageDataName.Add("PageStamp_CharacterType")

            '------------------------------------------------------
            m_PackageDataName.Add("SearchablePdf_Enable")
            ' Positions 158 to 161 head the three SearchablePdf paths and OutlinePdf.
            m_PackageDataName.Add("SearchablePdf_SelectLanguage")
            m_PackageDataName.Add("SearchablePdf_DirectionCorrectionSetting")
            m_PackageDataName.Add("OutlinePdf")
            '------------------------------------------------------
            m_PackageDataName.Add("EmailInfoAttachmentFileSetting")
            '------------------------------------------------------
            m_PackageDataName.Add("PDF_A")
            ' PDF_A and LinearizedPdf sit at positions 163 and 164, matched to
            ' ScanConfiguration.Pdf_A and LinearizedPdf.
            m_PackageDataName.Add("LinearizedPdf")
            '------------------------------------------------------
            m_PackageDataName.Add("OfficeOpenXml_OcrEnable")
            ' Positions 165 to 167 head the OfficeOpenXml OCR paths.
            m_PackageDataName.Add("OfficeOpenXml_SelectLanguage")
            m_PackageDataName.Add("OfficeOpenXml_DirectionCorrectionSetting")
            '------------------------------------------------------
            m_PackageDataName.Add("WhitePaperRemoval")
            ' Position 169, matched to ScanConfiguration.FaxResolution.Type.
            m_PackageDataName.Add("FaxResolution")
            '------------------------------------------------------
            m_PackageDataName.Add("ThinPaperOriginMode")
            ' Positions 170 and 171 head the ThinPaperOriginMode and DespeckleOriginMode paths.
            m_PackageDataName.Add("DespeckleOriginMode")
            '------------------------------------------------------
            m_PackageDataName.Add("SearchablePdfAutoFileName")
            '------------------------------------------------------
            m_PackageDataName.Add("OfficeOpenXml_ OutputType")

        End Sub
        ''' <summary>
        ''' Joins all names with one tab between neighbours and none after the last: the loop covers
        ''' indices 0 to Count-2, adding a trailing tab to each, and the final name is added on its
        ''' own. With 174 names the header has 173 tabs; the shared constructor always fills the
        ''' list, so index Count-1 is valid.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim stb As New System.Text.StringBuilder
            For i As Integer = 0 To m_PackageDataName.Count - 2
                stb.Append(m_PackageDataName(i) & vbTab)
            Next i
            ' No tab after the last name, so the header ends the same way as the record from
            ' GetPackageDataRecord.
            stb.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return stb.ToString
        End Function
        ''' <summary>
        ''' Builds one tab-separated row that lines up with GetPackageHeader column for column;
        ''' adding a column means adding a name in the shared constructor and a path at the same
        ''' position in arrayData.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim stb As New System.Text.StringBuilder
            Dim arrayData As String() = New String() {"KeyNo" _
                                                     , "Name" _
                                                     , "SendConfiguration.SendGroup" _
                                                     , "SendConfiguration.AddressInfo.SendMode" _
                                                     , "ReferLicence.UseReferLicence" _
                                                     , "ReferLicence.ReferPossibleLevel" _
                                                     , "ReferLicence.ReferGroupNo" _
                                                    , "SendConfiguration.AddressInfo.EmailMode.ToInfo" _
                                                    , "SendConfiguration.AddressInfo.FtpServerMode.User" _
                                                    , "SendConfiguration.AddressInfo.FtpServerMode.Password" _
                                                    , "SendConfiguration.AddressInfo.FtpServerMode.Folder" _
                                                    , "SendConfiguration.AddressInfo.FtpServerMode.Address" _
                                                    , "SendConfiguration.AddressInfo.FtpServerMode.PortNo" _
                                                    , "SendConfiguration.AddressInfo.FtpServerMode.Proxy" _
                                                    , "SendConfiguration.AddressInfo.FtpServerMode.Anonymous" _
                                                    , "SendConfiguration.AddressInfo.FtpServerMode.Passive" _
                                                    , "SendConfiguration.AddressInfo.SmbMode.Host" _
                                                    , "SendConfiguration.AddressInfo.SmbMode.User" _
                                                    , "SendConfiguration.AddressInfo.SmbMode.Password" _
                                                    , "SendConfiguration.AddressInfo.SmbMode.Folder" _
                                                    , "SendConfiguration.AddressInfo.BoxMode.Name" _
                                                    , "SendConfiguration.AddressInfo.BoxMode.BoxID" _
                                                    , "SendConfiguration.AddressInfo.FaxMode.PhoneNumber" _
                                                    , "SendConfiguration.AddressInfo.IfaxMode.ToInfo" _
                                                    , "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber" _
                                                    , "SendConfiguration.AddressInfo.IPAddressFaxMode.Host" _
                                                    , "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo" _
                                                    , "SendConfiguration.AddressInfo.AbbrNo" _
                                                     , "SendConfiguration.AddressInfo.GroupAbbrNo" _
                                                     , "SendConfiguration.AddressInfo.SmimeData" _
                                                     , "FaxConfiguration.FaxCommonMode.FaxCapability" _
                                                    , "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo" _
                                                    , "FaxConfiguration.FaxCommonMode.CommLine.CommLine" _
                                                    , "FaxConfiguration.FaxCommonMode.Overseas" _
                                                    , "FaxConfiguration.FaxCommonMode.Ecm" _
                                                    , "FaxConfiguration.FaxCommonMode.V34Modem" _
                                                    , "FaxConfiguration.FaxCommonMode.Check" _
                                                    , "FaxConfiguration.NetworkFaxMode.Model" _
                                                    , "FaxConfiguration.IfaxMode.Capability.IfaxCapability" _
                                                    , "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100" _
                                                    , "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200" _
                                                    , "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400" _
                                                    , "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600" _
                                                    , "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1" _
                                                    , "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2" _
                                                    , "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3" _
                                                    , "FaxConfiguration.IfaxMode.Capability.Compression.Mh" _
                                                    , "FaxConfiguration.IfaxMode.Capability.Compression.Mr" _
                                                    , "FaxConfiguration.IfaxMode.Capability.Compression.Mmr" _
                                                     , "EnableScanSetting" _
                                                     , "EnableCommunicationSetting" _
                                                    , "JobCommonConfiguration.JobInfo.JobName" _
                                                    , "JobCommonConfiguration.ColorInfo.AutoInfo" _
                                                    , "JobCommonConfiguration.ColorInfo.Mode" _
                                                    , "JobCommonConfiguration.ImageAdjust.AutoExpo" _
                                                    , "JobCommonConfiguration.ImageAdjust.Brightness" _
                                                    , "JobCommonConfiguration.ImageAdjust.Density" _
                                                    , "JobCommonConfiguration.ImageAdjust.MonochromeDensity" _
                                                    , "JobCommonConfiguration.ImageAdjust.BackGroundDensity" _
                                                    , "ScanConfiguration.DuplexMode" _
                                                    , "ScanConfiguration.CoverAndDuplex" _
                                                    , "ScanConfiguration.DividedReading" _
                                                    , "ScanConfiguration.Thick" _
                                                    , "ScanConfiguration.NoImageAreaErase" _
                                                    , "ScanConfiguration.FullRangeImage" _
                                                    , "ScanConfiguration.DoneStamp" _
                                                    , "ScanConfiguration.OriginalOrientation.Direction" _
                                                    , "ScanConfiguration.OriginalImage.Type" _
                                                    , "ScanConfiguration.OriginalSize.AutoInfo" _
                                                    , "ScanConfiguration.OriginalSize.SizeCode" _
                                                    , "ScanConfiguration.OriginalSize.Dimension.X" _
                                                    , "ScanConfiguration.OriginalSize.Dimension.Y" _
                                                    , "ScanConfiguration.OriginalSize.FeedDirection" _
                                                    , "ScanConfiguration.SpecialOriginModeType" _
                                                    , "ScanConfiguration.Resolution.Type" _
                                                    , "ScanConfiguration.FileFormat" _
                                                    , "ScanConfiguration.PdfMergeType" _
                                                    , "ScanConfiguration.OutputPageMode" _
                                                    , "ScanConfiguration.Zoom.AutoInfo" _
                                                    , "ScanConfiguration.Zoom.XYZoom.X" _
                                                    , "ScanConfiguration.Zoom.XYZoom.Y" _
                                                    , "ScanConfiguration.OriginalErase.FrameErase" _
                                                    , "ScanConfiguration.OriginalErase.Center" _
                                                    , "ScanConfiguration.OriginalErase.Top" _
                                                    , "ScanConfiguration.OriginalErase.Bottom" _
                                                    , "ScanConfiguration.OriginalErase.Right" _
                                                    , "ScanConfiguration.OriginalErase.Left" _
                                                    , "ScanConfiguration.Bind.AutoInfo" _
                                                    , "ScanConfiguration.Bind.Direction" _
                                                    , "ScanConfiguration.BookCopy.Enable" _
                                                    , "ScanConfiguration.BookCopy.BookCopyType" _
                                                    , "ScanConfiguration.BookCopy.Bind" _
                                                    , "PrintConfiguration.TextPrintInfo.Stamp.Enable" _
                                                    , "PrintConfiguration.TextPrintInfo.Stamp.Only1stPage" _
                                                    , "PrintConfiguration.TextPrintInfo.Stamp.TypeSelect" _
                                                    , "PrintConfiguration.TextPrintInfo.Stamp.Type" _
                                                    , "PrintConfiguration.TextPrintInfo.Stamp.DownloadFileID" _
                                                    , "PrintConfiguration.TextPrintInfo.Stamp.Position" _
                                                    , "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Enable" _
                                                    , "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Direction" _
                                                    , "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Value" _
                                                    , "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Enable" _
                                                    , "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Direction" _
                                                    , "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Value" _
                                                    , "PrintConfiguration.TextPrintInfo.Stamp.CharacterSize" _
                                                    , "PrintConfiguration.TextPrintInfo.Stamp.Color" _
                                                    , "PrintConfiguration.TextPrintInfo.DateStamp.Enable" _
                                                    , "PrintConfiguration.TextPrintInfo.DateStamp.Only1stPage" _
                                                    , "PrintConfiguration.TextPrintInfo.DateStamp.DateType" _
                                                    , "PrintConfiguration.TextPrintInfo.DateStamp.TimeType" _
                                                    , "PrintConfiguration.TextPrintInfo.DateStamp.CharacterPoint" _
                                                    , "PrintConfiguration.TextPrintInfo.DateStamp.Position" _
                                                    , "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Enable" _
                                                    , "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Direction" _
                                                    , "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Value" _
                                                    , "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Enable" _
                                                    , "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Direction" _
                                                    , "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Value" _
                                                    , "PrintConfiguration.TextPrintInfo.DateStamp.Color" _
                                                    , "PrintConfiguration.TextPrintInfo.PageStamp.Enable" _
                                                    , "PrintConfiguration.TextPrintInfo.PageStamp.Type" _
                                                    , "PrintConfiguration.TextPrintInfo.PageStamp.StartPage" _
                                                    , "PrintConfiguration.TextPrintInfo.PageStamp.StartChapter" _
                                                    , "PrintConfiguration.TextPrintInfo.PageStamp.Position" _
                                                    , "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Enable" _
                                                    , "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Direction" _
                                                    , "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Value" _
                                                    , "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Enable" _
                                                    , "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Direction" _
                                                    , "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Value" _
                                                    , "PrintConfiguration.TextPrintInfo.PageStamp.Color" _
                                                    , "PrintConfiguration.TextPrintInfo.PageStamp.CharacterPoint" _
                                                    , "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable" _
                                                    , "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID" _
                                                     , "SendConfiguration.NotificationMode.Notification" _
                                                     , "SendConfiguration.NotificationMode.EmailMode.ToInfo" _
                                                     , "SendConfiguration.EmailInfo.SubjectNo" _
                                                     , "SendConfiguration.EmailInfo.ContentsNo" _
                                                    , "FaxConfiguration.FaxSendMode.FCode" _
                                                     , "FaxConfiguration.FaxSendMode.TxSUB" _
                                                     , "FaxConfiguration.FaxSendMode.PasswordSend" _
                                                    , "FaxConfiguration.FaxSendMode.TxPWD" _
                                                    , "FaxConfiguration.FaxSendMode.Timer.Enable" _
                                                    , "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour" _
                                                    , "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute" _
                                                    , "SendConfiguration.AddressInfo.WebDavMode.User" _
                                                    , "SendConfiguration.AddressInfo.WebDavMode.Password" _
                                                    , "SendConfiguration.AddressInfo.WebDavMode.Folder" _
                                                    , "SendConfiguration.AddressInfo.WebDavMode.Address" _
                                                    , "SendConfiguration.AddressInfo.WebDavMode.PortNo" _
                                                    , "SendConfiguration.AddressInfo.WebDavMode.Proxy" _
                                                    , "SendConfiguration.AddressInfo.WebDavMode.Ssl" _
                                                    , "FaxConfiguration.IfaxMode.Capability.Compression.JpegColor" _
                                                    , "FaxConfiguration.IfaxMode.Capability.Compression.JpegGray" _
                                                    , "JobCommonConfiguration.ImageAdjust.GroundAdjustmentMode" _
                                                    , "ScanConfiguration.PageUnit" _
                                                    , "PrintConfiguration.TextPrintInfo.DateStamp.CharacterType" _
                                                    , "PrintConfiguration.TextPrintInfo.PageStamp.CharacterType" _
                                                    , "ScanConfiguration.SearchablePdf.Enable" _
                                                    , "ScanConfiguration.SearchablePdf.SelectLanguage" _
                                                    , "ScanConfiguration.SearchablePdf.DirectionCorrectionSetting" _
                                                    , "ScanConfiguration.OutlinePdf" _
                                                    , "SendConfiguration.EmailInfo.AttachmentFileSetting" _
                                                    , "ScanConfiguration.Pdf_A" _
                                                    , "ScanConfiguration.LinearizedPdf" _
                                                    , "ScanConfiguration.OfficeOpenXml.OcrEnable" _
                                                    , "ScanConfiguration.OfficeOpenXml.SelectLanguage" _
                                                    , "ScanConfiguration.OfficeOpenXml.DirectionCorrectionSetting" _
                                                    , "ScanConfiguration.WhitePaperRemoval" _
                                                    , "ScanConfiguration.FaxResolution.Type" _
                                                    , "ScanConfiguration.ThinPaperOriginMode" _
                                                    , "ScanConfiguration.DespeckleOriginMode" _
                                                  , "ScanConfiguration.SearchablePdf.SearchablePdfAutoFileName" _
                                                  , "ScanConfiguration.OfficeOpenXml.OutputType" _
                                                                                      }
            ' Each path is a dotted chain of property names starting at this key, for example
            ' SendConfiguration.AddressInfo.SendMode; CDataUtility.GetValueByPath resolves it
            ' against Me, and its result is appended as that field.
            Dim data As String
            For i As Integer = 0 To arrayData.Length - 1
                data = arrayData(i)
                stb.Append(DataObjectUtility.CDataUtility.GetValueByPath(Me, data))
                ' A tab follows every field except the last, so the 174 paths give 173 tabs, the
                ' same as the header.
                If i <> arrayData.Length - 1 Then
                    stb.Append(vbTab)
                End If
            Next
            Return stb.ToString
        End Function

        ''' <summary>
        ''' Header of the separate certificate export: four tab-separated names matching the four
        ''' fields of GetSmimePackageDataRecord.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader() As String
            Dim header As String = "AddressType" + vbTab _
            + "AddressNo" + vbTab _
            + "CertSize" + vbTab _
             + "CertData"
            Return header
        End Function
        ''' <summary>
        ''' Builds one four-field row: the fixed text ProgramKey, the key number, a byte count and
        ''' the certificate data as converted by CDataUtility.ConvertHexDataToMimeData.
        ''' </summary>
        Public Function GetSmimePackageDataRecord() As String
            Dim Count As Integer = 0
            Dim value As String
            Dim tmp As String = SendConfiguration.AddressInfo.CertificationData
            ' A Nothing certificate leaves Count at 0, and the Nothing value is still passed to
            ' the conversion below.
            If SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
                ' Convert.ToInt32 rounds the Double half to even: a 10-character string gives 5, a
                ' 7-character one gives 3.5 and rounds to 4, and a 5-character one gives 2.5 and
                ' rounds to 2.
                Count = Convert.ToInt32(tmp.Length / 2.0) '16進数で数えているので1Byteは2バイトで表現されている
            End If
            ' KeyNo is written raw, not padded through DispKeyNo, and the & operator turns the
            ' Integer Count into decimal text.
            value = "ProgramKey" & vbTab _
                                   & KeyNo & vbTab _
                                   & Count & vbTab _
                                   & DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(tmp)
            Return value
        End Function
    End Class


End Namespace
