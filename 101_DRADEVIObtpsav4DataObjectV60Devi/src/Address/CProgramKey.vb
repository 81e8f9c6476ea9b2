' Holds one program key: a key number, a name, two text switches, an authority flag, five nested
' configuration objects and a licence object, plus a shared list of export column headers. The
' constructor resets the fields through SetDefault and then creates the licence and sets the
' authority. Copy and Equals walk the same members and hand each nested object to its own Copy or
' Equals. Other helpers read EditFlag or turn stored strings into enums. For export, the headers
' from the shared constructor match, index by index, the property paths read by
' GetPackageDataRecord, and both are written as tab-separated text.
Option Explicit On  
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectUtility

Namespace Address

    ''' <summary>
    ''' XML serialization writes this class under the type name "ProgramKey". The Boolean and
    ''' display properties marked XmlIgnore further down are computed from the string fields, so
    ''' only the string forms are serialized.
    ''' </summary>
    <System.Xml.Serialization.XmlType("ProgramKey")> _
    Public Class CProgramKey
        ''' <summary>
        ''' Three-digit key width. DispKeyNo pads to the same width with a literal 3 rather than
        ''' with this constant, so changing one value does not change the other.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3
        ''' <summary>
        ''' IsEnableReferAuthority tests for this exact, case-sensitive text, so any other stored
        ''' value, including "on" or Nothing, reads as False. The constructor stores this value, so
        ''' a new key starts with authority enabled.
        ''' </summary>
        Public Const REFERAUTHORITY_ON As String = "On"
        ''' <summary>
        ''' Written by the IsEnableReferAuthority setter when it is given False. The getter never
        ''' compares against it; it only checks for REFERAUTHORITY_ON.
        ''' </summary>
        Public Const REFERAUTHORITY_OFF As String = "Off"
        ''' <summary>
        ''' キー番号 
        ''' </summary>
        ''' <remarks></remarks>
        Private myKeyNo As String = ""
        ''' <summary>
        ''' 名称
        ''' </summary>
        ''' <remarks></remarks>
        Private myName As String = ""
        ''' <summary>
        ''' 条件付き権限
        ''' </summary>
        ''' <remarks></remarks>
        Private myReferAuthority As String
        ''' <summary>
        ''' スキャン系の設定で送信宛先の設定を上書き可能であるか（XmlIgnored)
        ''' ON/OFF
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnableScanSetting As String = ""
        ''' <summary>
        ''' ジョブ設定の設定で送信宛先の設定を上書き可能であるか（XmlIgnored）
        ''' ON/OFF
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnableCommunicationSetting As String = ""
        ''' <summary>
        ''' ジョブコモン設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myJobCommonConfiguration As CJobCommonConfiguration = New CJobCommonConfiguration
        ''' <summary>
        ''' スキャン設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myScanConfiguration As CScanConfiguration = New CScanConfiguration
        ''' <summary>
        ''' 印刷設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myPrintConfiguration As CPrintConfiguration = New CPrintConfiguration
        ''' <summary>
        ''' 送信設定
        ''' </summary>
        ''' <remarks></remarks>
        Private mySendConfiguration As CSendConfiguration = New CSendConfiguration
        ''' <summary>
        ''' FAX設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myFaxConfiguration As CFaxConfiguration = New CFaxConfiguration
        ''' <summary>
        ''' Starts as NotRegistered. Only SetDefault(True) resets it, and IsEntry, IsEdited, IsError
        ''' and IsExist all read it. Equals does not compare it, so two keys that differ only in
        ''' edit state compare as equal.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = EEditFlag.NotRegistered
        ''' <summary>
        ''' 条件付き権限 
        ''' </summary>
        Private myReferLicence As CReferLicence


        ''' <summary>
        ''' 印刷設定のジョブ名出力用配列
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection

        ''' <summary>
        ''' キー番号取得・設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property KeyNo() As String
            Get
                ' Returns the key number exactly as stored. DispKeyNo supplies the zero-padded
                ' form, while GetPackageDataRecord and GetSmimePackageDataRecord export this raw
                ' value.
                Return Me.myKeyNo
            End Get
            Set(ByVal Value As String)
                ' Any text is accepted here. Storing Nothing would make Equals fail on its first
                ' comparison, which calls KeyNo.Equals.
                Me.myKeyNo = Value
            End Set
        End Property

        ''' <summary>
        ''' 名称取得・設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                ' Equals compares the name exactly, case included, unlike the two Enable switches,
                ' which it compares case-insensitively.
                Return Me.myName
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property

        ''' <summary>
        ''' 条件付き権限参照・特定モード参照等を所有しているか
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReferAuthority() As String
            Get
                ' Raw authority text; IsEnableReferAuthority gives the Boolean view of it. Equals
                ' compares this text exactly, so "On" and "on" are treated as different values.
                Return Me.myReferAuthority
            End Get
            Set(ByVal Value As String)
                ' Any text is stored unchanged, but only "On" later reads as enabled.
                Me.myReferAuthority = Value
            End Set
        End Property

        ''' <summary>
        ''' スキャン系の設定で送信宛先の設定を上書き可能であるか（XmlIgnored)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EnableScanSetting() As String
            Get
                ' Holds the text form of a Boolean, which is "True" or "False" after SetDefault or
                ' after the IsEnableScanSetting setter runs. IsEnableScanSetting parses it with
                ' CBool, so text that CBool cannot read makes that getter raise
                ' InvalidCastException.
                Return Me.myEnableScanSetting
            End Get
            Set(ByVal Value As String)
                Me.myEnableScanSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' ジョブ設定の設定で送信宛先の設定を上書き可能であるか（XmlIgnored）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EnableCommunicationSetting() As String
            Get
                ' Same text-Boolean rule as EnableScanSetting: IsEnableCommunicationSetting reads
                ' this value with CBool and writes it back with CStr.
                Return Me.myEnableCommunicationSetting
            End Get
            Set(ByVal Value As String)
                Me.myEnableCommunicationSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' ジョブ共通設定の取得・設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property JobCommonConfiguration() As CJobCommonConfiguration
            Get
                ' All five nested configuration properties must stay non-null. SetDefault, Copy
                ' and Equals call members on them without any null check.
                Return Me.myJobCommonConfiguration
            End Get
            Set(ByVal Value As CJobCommonConfiguration)
                Me.myJobCommonConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' スキャン設定の取得・設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScanConfiguration() As CScanConfiguration
            Get
                ' ScanConfiguration supplies most of the export columns from 59 to 91 and several
                ' from 156 onward.
                Return Me.myScanConfiguration
            End Get
            Set(ByVal Value As CScanConfiguration)
                Me.myScanConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' 印刷設定の取得・設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintConfiguration() As CPrintConfiguration
            Get
                ' PrintConfiguration supplies the stamp columns 92 to 133 and two character-type
                ' columns later in the record.
                Return Me.myPrintConfiguration
            End Get
            Set(ByVal Value As CPrintConfiguration)
                Me.myPrintConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' 送信設定取得・設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SendConfiguration() As CSendConfiguration
            Get
                ' Both WhatIsMySendMode (through AddressInfo.SendMode) and WhatIsMySendGroup
                ' (through SendGroup) read from this object, so AddressInfo must also be non-null
                ' when those methods are called.
                Return Me.mySendConfiguration
            End Get
            Set(ByVal Value As CSendConfiguration)
                Me.mySendConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' FAX設定の取得・設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                ' WhatIsMyTargetModel reads NetworkFaxMode.Model from this object.
                Return Me.myFaxConfiguration
            End Get
            Set(ByVal Value As CFaxConfiguration)
                Me.myFaxConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' 編集フラグの取得・変更
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                ' IsEntry, IsEdited, IsError and IsExist read the field on every call, so a new
                ' value changes their results immediately.
                Me.myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' 条件付き権限の取得・設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReferLicence() As CReferLicence
            Get
                ' The constructor creates this object. SetDefault leaves it untouched, and Copy
                ' and Equals call it with no null check, so assigning Nothing here makes both of
                ' them fail.
                Return Me.myReferLicence
            End Get
            Set(ByVal Value As CReferLicence)
                Me.myReferLicence = Value
            End Set
        End Property


        ''' <summary>
        ''' プログラムキー情報の生成
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The field initializers have already cleared KeyNo and set EditFlag to NotRegistered.
            ' Passing False therefore only resets the name, the two switches and the five
            ' configuration objects.
            Me.SetDefault(False)
            ' SetDefault neither creates nor resets the licence, so it is created here. Copy,
            ' Equals and the ReferLicence export columns all depend on it being non-null.
            Me.myReferLicence = New CReferLicence()
            ' myReferAuthority has no initializer and SetDefault does not set it. Without this
            ' line it would stay Nothing, and Equals would raise NullReferenceException when it
            ' reaches ReferAuthority.
            Me.myReferAuthority = REFERAUTHORITY_ON
        End Sub

        ''' <summary>
        ''' プログラムキー情報を別のインスタンスにコピーする
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CProgramKey
            ' The new instance runs the constructor first, so it builds its own defaults, which
            ' the lines below then overwrite one by one.
            Dim objAddressItem As New CProgramKey
            With objAddressItem
                ' KeyNo and EditFlag are copied as well, so the clone has the same key number and
                ' edit state as the source.
                .KeyNo = Me.KeyNo
                .Name = Me.Name
                .EditFlag = Me.EditFlag
                ' The switch strings are copied as text, so the clone keeps whatever casing the
                ' source held.
                .EnableScanSetting = Me.EnableScanSetting
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                ' Each nested object comes from its own Copy method; this key's references are not
                ' assigned to the clone.
                .JobCommonConfiguration = Me.JobCommonConfiguration.Copy()
                .ScanConfiguration = Me.ScanConfiguration.Copy()
                .PrintConfiguration = Me.PrintConfiguration.Copy()
                .SendConfiguration = Me.SendConfiguration.Copy()
                .FaxConfiguration = Me.FaxConfiguration.Copy()
                ' ReferLicence must be non-null on the source, which holds after construction
                ' unless something assigned Nothing through the setter.
                .ReferLicence = Me.ReferLicence.Copy()
                .ReferAuthority = Me.ReferAuthority
            End With
            Return objAddressItem
        End Function

        ''' <summary>
        ''' 引数の設定内容と本インスタンスの設定内容が同一であるかを返す
        ''' </summary>
        ''' <param name="objInfo">比較対象の設定内容を持つインスタンス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CProgramKey) As Boolean
            ' The argument must not be Nothing, because the first check reads p.KeyNo. Since the
            ' method is declared Overloads, not Overrides, it runs only when the argument is typed
            ' as CProgramKey; Object.Equals and GetHashCode are unchanged.
            Dim p As CProgramKey = objInfo

            ' The checks stop at the first mismatch. EditFlag is not one of them.
            If Me.KeyNo.Equals(p.KeyNo) = False Then Return False
            If Me.Name.Equals(p.Name) = False Then Return False
            ' The two switches are lowercased before comparison, so "True" and "true" count as the
            ' same. Every other string here is compared exactly.
            If Me.EnableScanSetting.ToLower().Equals(p.EnableScanSetting.ToLower()) = False Then Return False
            If Me.EnableCommunicationSetting.ToLower().Equals(p.EnableCommunicationSetting.ToLower()) = False Then Return False
            ' Each nested comparison is handed to that class's own Equals; what counts as equal
            ' there is decided by those classes.
            If Me.JobCommonConfiguration.Equals(p.JobCommonConfiguration) = False Then Return False
            If Me.ScanConfiguration.Equals(p.ScanConfiguration) = False Then Return False
            If Me.PrintConfiguration.Equals(p.PrintConfiguration) = False Then Return False
            If Me.SendConfiguration.Equals(p.SendConfiguration) = False Then Return False
            If Me.FaxConfiguration.Equals(p.FaxConfiguration) = False Then Return False
            If Me.ReferLicence.Equals(p.ReferLicence) = False Then Return False
            ' ReferAuthority is compared last and case-sensitively. If either side holds Nothing,
            ' the call fails, and on this instance that can only happen when the setter was given
            ' Nothing.
            If Me.ReferAuthority.Equals(p.ReferAuthority) = False Then Return False

            p = Nothing
            ' Reached only when all eleven checks above have matched.
            Return True
        End Function

        ''' <summary>
        ''' 設定内容を初期化するメソッド.
        ''' KeyNoパラメータの内容によって初期化を行う/行わないを選択できます.
        ''' </summary>
        ''' <param name="_DoInit">TRUE:キー途録パラメータも初期化する/FALSE:しない</param>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With True, the key number is also cleared and EditFlag returns to NotRegistered,
            ' after which IsEntry, IsEdited, IsError and IsExist all return False.
            If _DoInit = True Then
                Me.myKeyNo = ""
                Me.myEditFlag = EEditFlag.NotRegistered
            End If

            ' The name and both switches are reset whatever the value of _DoInit.
            Me.myName = ""
            ' CStr(False) stores "False", which CBool reads back as False. The field initializer's
            ' empty string would instead make IsEnableScanSetting raise an exception, so the
            ' constructor depends on this reset.
            Me.myEnableScanSetting = CStr(False)
            Me.myEnableCommunicationSetting = CStr(False)

            ' The existing nested objects are kept and reset through their own SetDefault rather
            ' than replaced with new instances. ReferLicence and ReferAuthority are not reset
            ' here.
            Me.myJobCommonConfiguration.SetDefault()
            Me.myScanConfiguration.SetDefault()
            Me.mySendConfiguration.SetDefault()
            Me.myFaxConfiguration.SetDefault()
            Me.myPrintConfiguration.SetDefault()
        End Sub
        ''' <summary>
        ''' 表示用のキー番号取得
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispKeyNo() As String
            Get
                ' IsNumeric accepts any text VB can read as a number, so "7" becomes "007" and
                ' "42" becomes "042". PadLeft never truncates, so "1234" stays as it is. An empty
                ' or non-numeric key, such as the "" of a new key, is shown as empty text.
                If IsNumeric(myKeyNo) = True Then
                    Return Me.myKeyNo.PadLeft(3, "0"c)
                End If
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' ジョブ設定で送信宛先の設定を上書き可能であるか
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableCommunicationSetting() As Boolean
            Get
                ' CBool converts "True" or "False" in any casing. It also accepts numeric text, so
                ' "1" gives True and "0" gives False. Text such as "ON" raises
                ' InvalidCastException.
                Return CBool(myEnableCommunicationSetting)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr(True) stores "True" and CStr(False) stores "False", so a value written here
                ' reads back unchanged through the getter.
                myEnableCommunicationSetting = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' スキャン系の設定で送信宛先の設定を上書き可能であるか
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableScanSetting() As Boolean
            Get
                ' Same conversion rules as IsEnableCommunicationSetting, applied to the scan
                ' switch.
                Return CBool(myEnableScanSetting)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes "True" or "False", the same text SetDefault uses.
                myEnableScanSetting = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' True only for Modified, Appended and Registered. Deleted, NotRegistered, the error flags
        ''' and any other value give False.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                ' Deleted has an empty branch, so it falls through to the Return False below, just
                ' as Case Else does.
                Case EEditFlag.Deleted
                Case Else
            End Select
            Return False
        End Function

        ''' <summary>
        ''' True for Modified, Appended and Deleted. Modified and Appended are true in both IsEntry
        ''' and IsEdited, Deleted only here, and Registered only in IsEntry.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
            End Select
            Return False
        End Function

        ''' <summary>
        ''' True only for OnError and OnErrorDuplicate. Neither of these counts as an entry in
        ''' IsEntry.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
            End Select
            Return False
        End Function

        Public Function IsExist() As Boolean
            ' Or evaluates both calls, unlike OrElse. The result is True for Registered, Modified,
            ' Appended, OnError and OnErrorDuplicate, and False for Deleted and NotRegistered.
            Return Me.IsEntry Or Me.IsError()
        End Function

        ''' <summary>
        ''' プログラムKeyの権限を取得する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableReferAuthority() As Boolean
            Get
                ' Case-sensitive comparison with "On": "On" gives True, while "Off", "on", "" and
                ' Nothing give False, because VB's = treats Nothing as "", which is not "On".
                If myReferAuthority = REFERAUTHORITY_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' This setter only ever writes "On" or "Off"; other text can reach the field only
                ' through ReferAuthority.
                If Value = True Then
                    myReferAuthority = REFERAUTHORITY_ON
                Else
                    myReferAuthority = REFERAUTHORITY_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 送信モードを取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendMode() As SendModeType
            ' mode is never assigned. Unrecognised text therefore reaches Return mode and yields
            ' the zero value of SendModeType.
            Dim mode As SendModeType
            ' Matching is exact and case-sensitive, so "email" does not match "Email". A SendMode
            ' of Nothing matches Case "" because VB string comparison treats Nothing as empty,
            ' which gives NotRegistered.
            Select Case Me.mySendConfiguration.AddressInfo.SendMode
                Case "Email"
                    Return SendModeType.Email
                Case "Ftp"
                    Return SendModeType.Ftp
                Case "Smb"
                    Return SendModeType.Smb
                Case "Fax"
                    Return SendModeType.Fax
                Case "Box"
                    Return SendModeType.Box
                Case "Ifax"
                    Return SendModeType.Ifax
                Case "Abbr"
                    Return SendModeType.Abbr
                Case "GroupAbbr"
                    Return SendModeType.GroupAbbr
                Case "UniversalSend"
                    Return SendModeType.UniversalSend
                Case "None"
                    Return SendModeType.None
                ' Empty text maps to NotRegistered, a different result from the explicit text
                ' "None" above.
                Case ""
                    Return SendModeType.NotRegistered
                ' The SipFax, IPAddressFax and WebDav strings have their own cases, so they do not
                ' fall through to the zero value.
                Case "SipFax"
                    Return SendModeType.SipFax
                Case "IPAddressFax"
                    Return SendModeType.IPAddressFax
                Case "WebDav"
                    Return SendModeType.WebDav
            End Select
            Return mode
        End Function

        ''' <summary>
        ''' 送信グループを取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendGroup() As SendGroupType
            ' SendGroup is matched exactly and case-sensitively. Anything other than "Scan" or
            ' "Fax", including "", "scan" or Nothing, returns DoNotCare.
            Dim Group As String = Me.mySendConfiguration.SendGroup
            Select Case Group
                Case "Scan"
                    Return SendGroupType.Scan
                Case "Fax"
                    Return SendGroupType.Fax
            End Select
            Return SendGroupType.DoNotCare
        End Function

        ''' <summary>
        ''' 送信グループがスキャン系か
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupScan() As Boolean
            ' Both this helper and IsSendGroupFax call WhatIsMySendGroup. With a SendGroup of
            ' "Scan" this returns True and IsSendGroupFax returns False; with "" both return
            ' False.
            If Me.WhatIsMySendGroup() = SendGroupType.Scan Then Return True
            Return False
        End Function
        ''' <summary>
        ''' 送信グループがFAXか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupFax() As Boolean
            ' True only for the exact text "Fax"; DoNotCare and Scan both give False.
            If Me.WhatIsMySendGroup() = SendGroupType.Fax Then Return True
            Return False
        End Function


        ''' <summary>
        ''' 対象機種を取得します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyTargetModel() As TargetModelType
            ' Same pattern as WhatIsMySendMode: "Monochrome" and "Color" map directly, and any
            ' other text, including "", returns the zero value of TargetModelType because mode is
            ' never assigned. FaxConfiguration and its NetworkFaxMode must be non-null.
            Dim mode As TargetModelType
            Select Case Me.myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return TargetModelType.Monochrome
                Case "Color"
                    Return TargetModelType.Color
            End Select
            Return mode
        End Function

        ''' <summary>
        ''' ヘッダー名の一覧を初期化します
        ''' </summary>
        ''' <remarks></remarks>
        Shared Sub New()
            ' Runs once, before the class is first used, so GetPackageHeader reads this one shared
            ' list. Order matters: entry i heads column i of GetPackageDataRecord, and both lists
            ' hold 176 entries, indexed 0 to 175. A new column has to be added at the same index
            ' in both.
            m_PackageDataName = New System.Collections.Specialized.StringCollection
            'アドレス情報//_T.h
            m_PackageDataName.Add("ProgramKeyNo")          '00.ProgramKeyNo
            ' Header text does not have to match the property name. Column 0 is headed
            ' "ProgramKeyNo", yet its value comes from the KeyNo property.
            m_PackageDataName.Add("Name")         '01.名称
            m_PackageDataName.Add("SendGroup")             '02.送信グループ
            m_PackageDataName.Add("SendMode")             '03.送信モード
            ' Columns 4 to 6 are read from ReferLicence, which is why the constructor must create
            ' it.
            m_PackageDataName.Add("UseReferLicence")             '04.条件付き権限
            m_PackageDataName.Add("ReferPossibleLevel")             '05.処理可能対象
            m_PackageDataName.Add("ReferGroupNo")             '06.参照グループＩＤ
            ' "EMailTo" heads the value read from SendConfiguration.AddressInfo.EmailMode.ToInfo.
            m_PackageDataName.Add("EMailTo")          '07.E-Mail
            m_PackageDataName.Add("FTPUser")            '08.FTPユーザー名
            m_PackageDataName.Add("FTPPassword")        '09.FTPパスワード
            m_PackageDataName.Add("FTPFolder")          '10.FTPフォルダー
            m_PackageDataName.Add("FTPAddress")         '11.FTPアドレス
            m_PackageDataName.Add("FTPPortNo")          '12.FTPポートNo
            m_PackageDataName.Add("FTPProxy")           '13.FTPプロキシ
            m_PackageDataName.Add("FTPAnonymous")       '14.FTP匿名
            m_PackageDataName.Add("FTPPassive")         '15.FTPパッシブ
            m_PackageDataName.Add("SMBHost")              '16.SBMホスト
            m_PackageDataName.Add("SMBUser")              '17.SMBユーザー名
            m_PackageDataName.Add("SMBPassword")          '18.SMBパスワード
            m_PackageDataName.Add("SMBFolder")            '19.SMBフォルダ
            m_PackageDataName.Add("BoxName")            '20.BOX名称
            m_PackageDataName.Add("BoxID")           '21.BOX ID
            m_PackageDataName.Add("FaxPhoneNumber")        '22.Faxモード時電話番号
            m_PackageDataName.Add("IfaxTo")        '23.IFAXモード時電話番号
            m_PackageDataName.Add("SipFaxPhoneNumber")     ' 24.SipFaxモード時電話番号
            m_PackageDataName.Add("IPAddressFaxHost") '25.IP-FAXホスト
            ' This header contains a space. Columns are separated by tabs, so it is still a single
            ' column.
            m_PackageDataName.Add("IPAddressFax PortNo") '26.IP-FAXポートNo
            m_PackageDataName.Add("AbbrNo")             '27.短縮No
            m_PackageDataName.Add("GroupAbbrNo")             '28.グループ短縮No
            m_PackageDataName.Add("SmimeData")             '29.Ｓ/MIME設定
            '送信設定//_S
            '機能共通情報
            m_PackageDataName.Add("FaxCapability")             '30.FAX機能
            ' Headers 30 to 36 pair with the FaxConfiguration.FaxCommonMode paths in the data
            ' record.
            m_PackageDataName.Add("FaxCommLineAuto")             '31.通信回線（自動）
            m_PackageDataName.Add("FaxCommLineLine")             '32.通信回線（個別）
            m_PackageDataName.Add("FaxOverseas")             '33.海外通信
            m_PackageDataName.Add("FaxECM")             '34.ECM送受信
            m_PackageDataName.Add("FaxV34Modem")             '35.V34モデム
            m_PackageDataName.Add("FaxCheck")             '36.リザーブ時チェック
            'ファックス系統
            m_PackageDataName.Add("NetworkFaxModel")             '37.FAXモデル
            '能力情報
            m_PackageDataName.Add("IfaxCapability")             '38.IFAX機能
            '解像度
            m_PackageDataName.Add("Resol200_100")             '39.解像度200*100
            ' Headers 39 to 48 pair with the IfaxMode.Capability resolution, paper-width and
            ' compression paths.
            m_PackageDataName.Add("Resol200_200")             '40.解像度200*200
            m_PackageDataName.Add("Resol400_400")             '41.解像度400*400
            m_PackageDataName.Add("Resol600_600")             '42.解像度600*600
            '用紙サイズ
            m_PackageDataName.Add("FaxOriginalWidth1")             '43.用紙サイズ1
            m_PackageDataName.Add("FaxOriginalWidth2")             '44.用紙サイズ2
            m_PackageDataName.Add("FaxOriginalWidth3")             '45.用紙サイズ3
            '圧縮方式
            m_PackageDataName.Add("Compression_Mh")             '46.Mh
            m_PackageDataName.Add("Compression_Mr")             '47.Mr
            m_PackageDataName.Add("Compression_Mmr")             '48.Mmr
            'ジョブ設定
            m_PackageDataName.Add("EnableScanSetting")             '49.スキャン系の設定で送信宛先の設定を上書き可能であるか
            ' Headers 49 and 50 export the raw switch strings, so their values read "True" or
            ' "False" rather than ON/OFF.
            m_PackageDataName.Add("EnableCommunicationSetting")             '50.ジョブ設定の設定で送信宛先の設定を上書き可能であるか
            ' Headers 51 to 58 pair with JobCommonConfiguration job, colour and image-adjust
            ' paths.
            m_PackageDataName.Add("JobName")             '51.ジョブ名
            m_PackageDataName.Add("ColorInfoAuto")             '52.カラー情報(自動)
            m_PackageDataName.Add("ColorInfoMode")             '53.カラー情報
            m_PackageDataName.Add("AutoExpo")             '54.自動露光設定
            m_PackageDataName.Add("Brightness")             '55.濃度調整
            m_PackageDataName.Add("Density")             '56.カラー画像：濃度
            m_PackageDataName.Add("MonochromeDensity")             '57.白黒画像：濃度
            m_PackageDataName.Add("BackGroundDensity")             '58.白黒背景濃度
            'スキャン設定
            m_PackageDataName.Add("DuplexMode")             '59.両面
            ' Headers 59 to 91 pair with the ScanConfiguration paths, in the same order.
            m_PackageDataName.Add("CoverAndDuplex")             '60.表紙付け両面　
            m_PackageDataName.Add("DividedReading")             '61.分割読込
            m_PackageDataName.Add("Thick")             '62.厚紙
            m_PackageDataName.Add("NoImageAreaErase")             '63.余白のみを含む枠の消去
            m_PackageDataName.Add("FullRangeImage")             '64.原稿全域
            m_PackageDataName.Add("DoneStamp")             '65.読込完了通知（ランプ）
            m_PackageDataName.Add("OriginalOrientation")             '66.原稿の縦横
            m_PackageDataName.Add("OriginalImage")             '67.濃度自動調節機能
            m_PackageDataName.Add("OriginalSize_Auto")             '68.原稿サイズ(読込)
            m_PackageDataName.Add("OriginalSize_SizeCode")             '69.サイズ指定
            m_PackageDataName.Add("OriginalSize_Dimension_X")             '70.X
            m_PackageDataName.Add("OriginalSize_Dimension_Y")             '71.Y
            m_PackageDataName.Add("OriginalSize_FeedDirection")             '72.定型原稿の奥を送る向き
            m_PackageDataName.Add("SpecialOriginModeType")             '73.特殊原稿モード
            m_PackageDataName.Add("Resolution")             '74.読込解像度
            m_PackageDataName.Add("FileFormat")             '75.ファイル形式
            m_PackageDataName.Add("PdfMergeType")             '76.PDFファイルのまとめ方
            m_PackageDataName.Add("OutputPageMode")             '77.出力形式
            m_PackageDataName.Add("Zoom_Auto")             '78.拡大縮小（自動）
            m_PackageDataName.Add("Zoom_X")             '79.X拡大縮小
            m_PackageDataName.Add("Zoom_Y")             '80.Y拡大縮小
            m_PackageDataName.Add("OriginalErase_FrameErase")             '81.枠消し
            m_PackageDataName.Add("OriginalErase_Center")             '82.とじの中央
            m_PackageDataName.Add("OriginalErase_Top")             '83.上
            m_PackageDataName.Add("OriginalErase_Bottom")             '84.下
            m_PackageDataName.Add("OriginalErase_Right")             '85.右
            m_PackageDataName.Add("OriginalErase_Left")             '86.左
            m_PackageDataName.Add("Bind_Auto")             '87.とじ（自動）
            m_PackageDataName.Add("Bind_Direction")             '88.とじる位置
            m_PackageDataName.Add("BookCopy_Enable")             '89.見開き割付け
            m_PackageDataName.Add("BookCopy_BookCopyType")             '90.割付け
            m_PackageDataName.Add("BookCopy_Bind")             '91.とじ
            'プリント設定
            m_PackageDataName.Add("Stamp_Enable")             '92.スタンプ
            ' Headers 92 to 133 pair with the PrintConfiguration.TextPrintInfo paths for the text,
            ' date, page and header/footer stamps.
            m_PackageDataName.Add("Stamp_Only1stPage")             '93.１ページ目のみ
            m_PackageDataName.Add("Stamp_TypeSelect")             '94.スタンプの種類選択
            m_PackageDataName.Add("Stamp_Type")             '95.種類
            m_PackageDataName.Add("Stamp_DownloadFileID")             '96.ダウンロードファイル
            m_PackageDataName.Add("Stamp_Position")             '97.スタンプの位置
            m_PackageDataName.Add("Stamp_Horizontal_Enable")             '98.位置微調整横 有効無効
            m_PackageDataName.Add("Stamp_Horizontal_Direction")             '99.位置微調整横 方向
            m_PackageDataName.Add("Stamp_Horizontal_Value")             '100.位置微調整横 Pt
            m_PackageDataName.Add("Stamp_Vertical_Enable")             '101.位置微調整縦 有効無効
            m_PackageDataName.Add("Stamp_Vertical_Direction")             '102.位置微調整縦 方向
            m_PackageDataName.Add("Stamp_Vertical_Value")             '103.位置微調整縦 Pt
            m_PackageDataName.Add("Stamp_CharacterSize")             '104.文字の大きさ
            m_PackageDataName.Add("Stamp_Color")             '105.文字の色
            m_PackageDataName.Add("DateStamp_Enable")             '106.デートスタンプ
            m_PackageDataName.Add("DateStamp_Only1stPage")             '107.１ページ目のみ
            m_PackageDataName.Add("DateStamp_DateType")             '108.日付形式
            m_PackageDataName.Add("DateStamp_TimeType")             '109.時刻単位
            m_PackageDataName.Add("DateStamp_CharacterPoint")             '110.文字サイズ
            m_PackageDataName.Add("DateStamp_Position")             '111.デートスタンプの位置
            m_PackageDataName.Add("DateStamp_Horizontal_Enable")             '112.位置微調整横 有効無効
            m_PackageDataName.Add("DateStamp_Horizontal_Direction")             '113.位置微調整横 方向
            m_PackageDataName.Add("DateStamp_Horizontal_Value")             '114.位置微調整横 Pt
            m_PackageDataName.Add("DateStamp_Vertical_Enable")             '115.位置微調整縦 有効無効
            m_PackageDataName.Add("DateStamp_Vertical_Direction")             '116.位置微調整縦 方向
            m_PackageDataName.Add("DateStamp_Vertical_Value")             '117.位置微調整縦 Pt
            m_PackageDataName.Add("DateStamp_Color")             '118.文字の色
            m_PackageDataName.Add("PageStamp_Enable")             '119.ページスタンプ
            m_PackageDataName.Add("PageStamp_Type")             '120.スタンプの種類
            m_PackageDataName.Add("PageStamp_StartPage")             '121.開始ページ
            m_PackageDataName.Add("PageStamp_StartChapter")             '122.開始SECTION
            m_PackageDataName.Add("PageStamp_Position")             '123.スタンプ位置
            m_PackageDataName.Add("PageStamp_Horizontal_Enable")             '124.位置微調整横 有効無効
            m_PackageDataName.Add("PageStamp_Horizontal_Direction")             '125.位置微調整横 方向
            m_PackageDataName.Add("PageStamp_Horizontal_Value")             '126.位置微調整横 Pt
            m_PackageDataName.Add("PageStamp_Vertical_Enable")             '127.位置微調整縦 有効無効
            m_PackageDataName.Add("PageStamp_Vertical_Direction")             '128.位置微調整縦 方向
            m_PackageDataName.Add("PageStamp_Vertical_Value")             '129.位置微調整縦 Pt
            m_PackageDataName.Add("PageStamp_Color")             '130.文字の色
            m_PackageDataName.Add("PageStamp_CharacterPoint")             '131.文字サイズ
            m_PackageDataName.Add("HeaderFooterStamp_Enable")             '132.ヘッダーフッター
            m_PackageDataName.Add("HeaderFooterStamp_HeaderFooterID")             '133.ファイル
            '通知設定//_C
            m_PackageDataName.Add("Notification")             '134.送信結果の通知
            ' Headers 134 to 137 pair with SendConfiguration notification and email-info paths.
            m_PackageDataName.Add("EmailModeTo")             '135.E-MAIL
            m_PackageDataName.Add("EmailInfoSubjectNo")             '136.件名
            m_PackageDataName.Add("EmailInfoContentsNo")             '137.本文
            'ファックス送信設定//_Fe
            m_PackageDataName.Add("Fcode")             '138.Fコード
            ' Headers 138 to 144 pair with the FaxConfiguration.FaxSendMode paths, including the
            ' timer's hour and minute.
            m_PackageDataName.Add("TxSUB")             '139.TX時サブアドレス
            m_PackageDataName.Add("PasswordSend")             '140.TX時パスワード
            m_PackageDataName.Add("TxPWD")             '141.TX時サブパスワード
            'タイマー
            m_PackageDataName.Add("Timer_Enable")             '142.タイマー送信　有効無効
            m_PackageDataName.Add("TimeAccessValue_Hour")             '143.Hour
            m_PackageDataName.Add("TimeAccessValue_Minute")             '144.Minute
            'アドレス情報２项目
            m_PackageDataName.Add("WebDavUser")            '145.WebDavユーザー名
            ' From index 145 on, columns from several sections follow one another. They still have
            ' to mirror the order of the path array exactly.
            m_PackageDataName.Add("WebDavPassword")        '146.WebDavパスワード
            m_PackageDataName.Add("WebDavFolder")          '147.WebDavフォルダー
            m_PackageDataName.Add("WebDavAddress")         '148.WebDavアドレス
            m_PackageDataName.Add("WebDavPortNo")          '149.WebDavポートNo
            m_PackageDataName.Add("WebDavProxy")           '150.WebDavプロキシ
            m_PackageDataName.Add("WebDavSsl")           '151.Use SSL
            ' Headers 152 and 153 read the JPEG compression paths under IfaxMode.Capability, not
            ' the ScanConfiguration paths around them.
            m_PackageDataName.Add("Compression_JpegColor")            '152.カラー・グレー（フルカラー）画像
            m_PackageDataName.Add("Compression_JpegGray")             '153.カラー・グレー（グレースケール）画像
            m_PackageDataName.Add("GroundAdjustmentMode")             '154.地色調整設定
            m_PackageDataName.Add("PageUnit") '155.プリント設定：原稿単位のSection設定
            m_PackageDataName.Add("DateStamp_CharacterType")             '156.プリント設定：デートスタンプ：文字タイプ選択
            m_PackageDataName.Add("PageStamp_CharacterType")             '157.プリント設定：ページスタンプ：文字タイプ選択
            m_PackageDataName.Add("SearchablePdf_Enable")             '158.文字検索PDF:有効無効
            m_PackageDataName.Add("SearchablePdf_SelectLanguage")             '159.文字検索PDF:言語対応
            m_PackageDataName.Add("SearchablePdf_DirectionCorrectionSetting")             '160.文字検索PDF:書類方向補正の設定
            m_PackageDataName.Add("OutlinePdf")             '161.外字埋め込み対応
            m_PackageDataName.Add("EmailInfoAttachmentFileSetting")             '162.添付ファイル名設定
            m_PackageDataName.Add("PDF_A")             '163.PDF/A
            m_PackageDataName.Add("LinearizedPdf")             '164. WebOptimize
            m_PackageDataName.Add("OfficeOpenXml_OcrEnable")             '165.OfficeOpenXmlデータ変換: OCRの実行
            m_PackageDataName.Add("OfficeOpenXml_SelectLanguage")             '166.OfficeOpenXmlデータ変換: 言語選択
            m_PackageDataName.Add("OfficeOpenXml_DirectionCorrectionSetting")             '167.OfficeOpenXmlデータ変換: 書類方向補正の設定
            m_PackageDataName.Add("WhitePaperRemoval")             '168.Set Thin Paper Original Mode
            m_PackageDataName.Add("FaxResolution")             '169.インターネットFAX解像度
            m_PackageDataName.Add("ThinPaperOriginMode")             '170.原稿厚さ設定
            m_PackageDataName.Add("DespeckleOriginMode")             '171.除去レベルの設定
            m_PackageDataName.Add("SearchablePdfAutoFileName")             '172.文字検索PDF: ファイル名の自動決定
            ' This header also contains a space, and it too stays a single tab-separated column.
            m_PackageDataName.Add("OfficeOpenXml_ OutputType")             '173.OfficeOpenXmlデータ形式
            m_PackageDataName.Add("SignatureSetting_Signature")             '174.Set Signature
            ' Last header, at index 175. GetPackageHeader writes it without a trailing tab.
            m_PackageDataName.Add("SignatureSetting_EncryptionLevel")             '175.Set Signature:EncryptionLevel

        End Sub

        ''' <summary>
        ''' プログラムキーのタイトルを返します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String
            Dim strHeaderText As New System.Text.StringBuilder
            Dim iCount As Integer
            ' Every name except the last is followed by a tab, and the last is then appended on
            ' its own. Three names A, B and C would give "A<tab>B<tab>C" with no trailing tab. The
            ' shared constructor always fills the list, so Count is never zero here.
            For iCount = 0 To m_PackageDataName.Count - 2
                strHeaderText.Append(m_PackageDataName(iCount) & vbTab)
            Next iCount
            strHeaderText.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return strHeaderText.ToString
        End Function

        ''' <summary>
        ''' プログラムキーのデータを返します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord() As String
            Dim strPath As String
            ' Property paths read from this instance, in exactly the header order; path i fills
            ' column i. The dotted segments follow the nested property chain, so
            ' "SendConfiguration.AddressInfo.SendMode" is the same value WhatIsMySendMode switches
            ' on.
            Dim strPackageData() As String = New String() _
            {"KeyNo" _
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
            , "ScanConfiguration.SignatureSetting.Signature" _
            , "ScanConfiguration.SignatureSetting.EncryptionLevel"}
            Dim strText As New System.Text.StringBuilder
            Dim iCount As Integer
            ' Walks the paths in array order, so the record's column order is the array order.
            For iCount = 0 To strPackageData.Length - 1
                strPath = strPackageData(iCount)
                ' Each value is looked up from Me by CDataUtility.GetValueByPath and appended as
                ' returned, with no extra quoting or escaping.
                strText.Append(CDataUtility.GetValueByPath(Me, strPath))

                ' A tab follows every value except the last, which matches the header layout: a
                ' 176-value record contains 175 tabs.
                If iCount <> strPackageData.Length - 1 Then strText.Append(vbTab)
            Next iCount

            Return strText.ToString
        End Function

        ''' <summary>
        ''' E-MAILのS/Mimeのヘッダーを返します.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetSmimePackageHeader() As String
            ' Four fixed tab-separated columns, matching the four fields of
            ' GetSmimePackageDataRecord.
            Return "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
        End Function

        ''' <summary>
        ''' E-MAILのS/Mimeのデータを返します.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSmimePackageDataRecord() As String
            ' Stays 0 when no certificate data is stored.
            Dim iLen As Integer = 0

            ' The data is treated as hex text with two characters per byte, so half its length is
            ' the byte count: "0A1B2C" has 6 characters and gives 3.
            Dim strData As String = Me.SendConfiguration.AddressInfo.CertificationData
            ' The length is read only when the data is not Nothing, which keeps .Length from being
            ' called on Nothing.
            If Not Me.SendConfiguration.AddressInfo.CertificationData Is Nothing Then
                iLen = CInt(strData.Length / 2)
            End If

            ' The row starts with the fixed type "ProgramKey" and the raw KeyNo, not the padded
            ' DispKeyNo. It then gives the byte count and the data converted by
            ' CDataUtility.ConvertHexDataToMimeData.
            Return ("ProgramKey" & vbTab _
            & KeyNo & vbTab _
            & CStr(iLen) & vbTab _
            & CDataUtility.ConvertHexDataToMimeData(strData))

        End Function

    End Class

End Namespace
