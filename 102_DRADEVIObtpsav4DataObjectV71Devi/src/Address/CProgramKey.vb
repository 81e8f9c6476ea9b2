' Holds one program key as an XML-serializable record: its number, name, two on/off flags kept as
' text, five configuration objects, refer licence data and an edit-state flag. The constructor
' creates every sub-object and then calls SetDefault, which resets them in place, so a new
' instance starts with non-null parts that Copy and Equals rely on. Boolean properties marked
' XmlIgnore read and write the text fields, and the edit flag feeds the IsEntry, IsEdited, IsError
' and IsExist checks. Export produces tab-separated text: the shared constructor fills a header
' list whose names pair by position with the property paths that GetPackageDataRecord reads, and a
' separate pair of methods writes the certificate row.
Imports System.ComponentModel
Imports System.Collections.Specialized
Imports System.Text
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine

Namespace Address
    ''' <summary>
    ''' プログラムキークラス
    ''' </summary>
    <XmlType("ProgramKey")>
    Public Class CProgramKey

#Region "Field"
        ''' <summary>
        ''' Stored as text. The constructor and SetDefault(True) set it to an empty string,
        ''' DispKeyNo derives the zero-padded form from it, and GetSmimePackageDataRecord writes it
        ''' unpadded.
        ''' </summary>
        Private myKeyNo As String
        ''' <summary>
        ''' Cleared by SetDefault whatever its argument, and compared with an ordinal String.Equals
        ''' in Equals, so names differing only in letter case count as different.
        ''' </summary>
        Private myName As String

        ''' <summary>
        ''' When written through IsEnableReferAuthority it holds REFERAUTHORITY_ON or
        ''' REFERAUTHORITY_OFF. The ReferAuthority setter stores any text unchanged, and only text
        ''' equal to "On" reads back as enabled.
        ''' </summary>
        Private myReferAuthority As String

        ''' <summary>
        ''' An on/off flag kept as text. SetDefault assigns the Boolean False, which Visual Basic
        ''' converts to the string "False". IsEnableScanSetting turns it back into a Boolean with
        ''' CBool.
        ''' </summary>
        Private myEnableScanSetting As String
        ''' <summary>
        ''' Uses the same text-for-Boolean scheme as myEnableScanSetting and is read and written
        ''' through IsEnableCommunicationSetting.
        ''' </summary>
        Private myEnableCommunicationSetting As String
        ''' <summary>
        ''' The constructor creates all five configuration objects before it calls SetDefault,
        ''' because SetDefault calls SetDefault on each of them and would hit a null reference
        ''' otherwise.
        ''' </summary>
        Private myJobCommonConfiguration As CJobCommonConfiguration
        Private myScanConfiguration As CScanConfiguration
        Private myPrintConfiguration As CPrintConfiguration
        ''' <summary>
        ''' WhatIsMySendMode and WhatIsMySendGroup also read this object, through its
        ''' AddressInfo.SendMode and SendGroup text.
        ''' </summary>
        Private mySendConfiguration As CSendConfiguration
        ''' <summary>
        ''' WhatIsMyTargetModel also reads this object, through NetworkFaxMode.Model.
        ''' </summary>
        Private myFaxConfiguration As CFaxConfiguration

        ''' <summary>
        ''' Drives IsEntry, IsEdited, IsError and IsExist. Equals leaves it out, so two keys with
        ''' the same content but different states compare equal. Copy carries it over unchanged.
        ''' </summary>
        Private myEditFlag As EEditFlag

        ''' <summary>
        ''' The constructor creates this after SetDefault has run, and SetDefault never resets it,
        ''' so clearing a key's content keeps its refer licence data.
        ''' </summary>
        Private myReferLicence As CReferLicence

#End Region

#Region "Const"
        ''' <summary>
        ''' キー番号の桁数(3桁)
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3

        ''' <summary>
        ''' IsEnableReferAuthority treats only a value equal to this constant as enabled. Its setter
        ''' writes REFERAUTHORITY_OFF for False, and any other stored text, including Nothing, also
        ''' reads as disabled.
        ''' </summary>
        Public Const REFERAUTHORITY_ON As String = "On"
        Public Const REFERAUTHORITY_OFF As String = "Off"

#End Region

#Region "Property"

        ''' <summary>
        ''' プログラムキー番号
        ''' </summary>
        ''' <value>String 登録する番号</value>
        ''' <returns>登録する番号</returns>
        Public Property KeyNo() As String
            Get
                ' Returns the raw text with no padding or validation. DispKeyNo gives the
                ' three-digit display form.
                Return myKeyNo
            End Get
            Set(ByVal Value As String)
                ' Equals compares this with an ordinal String.Equals, so "7" and "007" count as
                ' different key numbers even though both display as "007".
                myKeyNo = Value
            End Set
        End Property

        ''' <summary>
        ''' プログラムキー登録名称
        ''' </summary>
        ''' <value>String 登録する名前</value>
        ''' <returns>登録する名前</returns>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        Public Property ReferAuthority() As String
            Get
                ' Serialized as raw text. IsEnableReferAuthority is a Boolean view over the same
                ' field and is excluded from XML.
                Return myReferAuthority
            End Get
            Set(value As String)
                myReferAuthority = value
            End Set
        End Property

        ''' <summary>
        ''' プログラムキースキャン設定
        ''' </summary>
        ''' <value>String プログラムキーに設定するスキャン設定</value>
        ''' <returns>プログラムキーに設定するスキャン設定</returns>
        Public Property EnableScanSetting() As String
            Get
                Return myEnableScanSetting
            End Get
            Set(ByVal Value As String)
                ' Stores any text without checking it. IsEnableScanSetting later runs CBool on the
                ' value, which accepts "True" or "False" in any letter case, or numeric text, and
                ' raises InvalidCastException for anything else.
                myEnableScanSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' プログラムキー通信設定
        ''' </summary>
        ''' <value>String プログラムキーに設定する通信設定</value>
        ''' <returns>プログラムキーに設定する通信設定</returns>
        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal Value As String)
                ' Same rule as EnableScanSetting: the stored text must be something CBool can
                ' convert, or IsEnableCommunicationSetting will throw when read.
                myEnableCommunicationSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' プログラムキー共通設定
        ''' </summary>
        ''' <value>プログラムキーに設定する共通設定</value>
        ''' <returns>プログラムキーに設定する共通設定</returns>
        Public Property JobCommonConfiguration() As CJobCommonConfiguration
            Get
                Return myJobCommonConfiguration
            End Get
            Set(ByVal Value As CJobCommonConfiguration)
                ' Stores the caller's instance itself, not a copy. A later SetDefault on this key
                ' therefore resets that same object in place; take Copy first to keep an
                ' independent object. The same holds for the other four configuration setters.
                myJobCommonConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' プログラムキースキャン設定
        ''' </summary>
        ''' <value>プログラムキーに設定するスキャン設定</value>
        ''' <returns>プログラムキーに設定するスキャン設定</returns>
        Public Property ScanConfiguration() As CScanConfiguration
            Get
                Return myScanConfiguration
            End Get
            Set(ByVal Value As CScanConfiguration)
                ' Must not be Nothing, because Copy, Equals and SetDefault all call methods on
                ' this object without checking.
                myScanConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' プログラムキープリント設定
        ''' </summary>
        ''' <value>プログラムキーに設定するプリント設定</value>
        ''' <returns>プログラムキーに設定するプリント設定</returns>
        Public Property PrintConfiguration() As CPrintConfiguration
            Get
                Return myPrintConfiguration
            End Get
            Set(ByVal Value As CPrintConfiguration)
                ' Must not be Nothing, because Copy, Equals and SetDefault all call into this
                ' object.
                myPrintConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' プログラムキー送信設定
        ''' </summary>
        ''' <value>プログラムキーに設定する送信設定</value>
        ''' <returns>プログラムキーに設定する送信設定</returns>
        Public Property SendConfiguration() As CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal Value As CSendConfiguration)
                ' Must not be Nothing. Besides Copy, Equals and SetDefault, the send-mode and
                ' send-group methods and the certificate export all read through this object.
                mySendConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' プログラムキーFAX設定
        ''' </summary>
        ''' <value>プログラムキーに設定するFAX設定</value>
        ''' <returns>プログラムキーに設定するFAX設定</returns>
        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal Value As CFaxConfiguration)
                ' Must not be Nothing. WhatIsMyTargetModel and SetDefault read through it as well
                ' as Copy and Equals.
                myFaxConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' プログラムキー編集フラグ
        ''' </summary>
        ''' <value>プログラムキー編集フラグ</value>
        ''' <returns>プログラムキー編集フラグ</returns>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                ' Setting this moves the key between the entry, edited and error groups tested
                ' below. No other field changes with it.
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' 参照利権関連情報
        ''' </summary>
        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal value As CReferLicence)
                ' Equals compares this through the licence class's own Equals, and Copy duplicates
                ' it with its Copy method. SetDefault never touches it.
                myReferLicence = value
            End Set
        End Property

#End Region

#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

            ' IsNumeric returns False for empty text, so DispKeyNo gives an empty string until a
            ' number is assigned.
            myKeyNo = ""
            myName = ""
            ' SetDefault(False) overwrites these two empty strings a few lines later with "False",
            ' so a fresh key reads as disabled for both flags rather than failing in CBool.
            myEnableScanSetting = ""
            myEnableCommunicationSetting = ""
            ' These must exist before SetDefault runs, because SetDefault resets each of them in
            ' place.
            myJobCommonConfiguration = New CJobCommonConfiguration()
            myScanConfiguration = New CScanConfiguration()
            myPrintConfiguration = New CPrintConfiguration()
            mySendConfiguration = New CSendConfiguration()
            myFaxConfiguration = New CFaxConfiguration()
            ' NotRegistered makes IsEntry, IsEdited, IsError and IsExist all return False for a
            ' freshly built key.
            myEditFlag = EEditFlag.NotRegistered

            ' False keeps the KeyNo and EditFlag just assigned. True would clear them to the same
            ' values, so only the content reset matters here.
            SetDefault(False)

            ' Not reset by SetDefault, so it is created separately after that call.
            myReferLicence = New CReferLicence()

            ' 初期値がないのでNewの時に通常の値を入れておく
            myReferAuthority = REFERAUTHORITY_ON

        End Sub

#End Region

#Region "Method"
        ''' <summary>
        ''' Builds a separate duplicate. Strings are immutable and are shared, while each
        ''' configuration object and the refer licence are duplicated through their own Copy
        ''' methods. The New call first runs the constructor, which creates default parts and calls
        ''' SetDefault; the initializer then replaces every field with this key's values. EditFlag
        ''' is included, so the copy keeps the same state. Each sub-object must be non-null here.
        ''' </summary>
        Public Function Copy() As CProgramKey
            Return New CProgramKey With {.KeyNo = Me.KeyNo, .Name = Me.Name, .EditFlag = Me.EditFlag,
               .EnableScanSetting = Me.EnableScanSetting, .EnableCommunicationSetting = Me.EnableCommunicationSetting,
               .JobCommonConfiguration = Me.JobCommonConfiguration.Copy, .ScanConfiguration = Me.ScanConfiguration.Copy,
                .PrintConfiguration = Me.PrintConfiguration.Copy, .SendConfiguration = Me.SendConfiguration.Copy,
                .FaxConfiguration = Me.FaxConfiguration.Copy, .ReferLicence = Me.ReferLicence.Copy(),
                .ReferAuthority = Me.ReferAuthority}
        End Function

        ''' <remarks>比較対象は登録所にユーザが入力できる項目またはユーザからは見えない値。LinkCode未設定によるSEND/BOXのリンク補正で生成される値は「編集」の対象とみなさない</remarks>
        Public Function Equals(ByVal objInfo As CProgramKey) As Boolean
            ' Overloads Object.Equals rather than overriding it, so it is used only when the
            ' argument's static type is CProgramKey. objInfo must not be Nothing, because its
            ' members are read directly. Fields are checked in order and the first difference
            ' returns False. EditFlag is not compared, so a change of state alone never makes two
            ' keys differ.
            Dim objTmp As CProgramKey = objInfo
            ' KeyNo and Name use an ordinal comparison. For example, "1" and "001", or "abc" and
            ' "ABC", count as different.
            If Not Me.KeyNo.Equals(objTmp.KeyNo) Then
                Return False
            ElseIf Not Me.Name.Equals(objTmp.Name) Then
                Return False
            ElseIf Not Me.EnableScanSetting.ToLower.Equals(objTmp.EnableScanSetting.ToLower) Then
                Return False
            ElseIf Not Me.EnableCommunicationSetting.ToLower.Equals(objTmp.EnableCommunicationSetting.ToLower) Then
                Return False
            ElseIf Not Me.JobCommonConfiguration.Equals(objTmp.JobCommonConfiguration) Then
                Return False
            ElseIf Not Me.ScanConfiguration.Equals(objTmp.ScanConfiguration) Then
                Return False
            ElseIf Not Me.PrintConfiguration.Equals(objTmp.PrintConfiguration) Then
                Return False
            ElseIf Not Me.SendConfiguration.Equals(objTmp.SendConfiguration) Then
                Return False
            ElseIf Not Me.FaxConfiguration.Equals(objTmp.FaxConfiguration) Then
                Return False
            ElseIf Not Me.ReferLicence.Equals(objTmp.ReferLicence) Then
                Return False
            ElseIf Not Me.ReferAuthority.Equals(objTmp.ReferAuthority) Then
                Return False
            End If
            objTmp = Nothing

            ' Reached only when every compared field matched.
            Return True
        End Function

        ''' <summary>
        ''' プロパティの値を設定する
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)

            ' With _DoInit True, the key's identity is cleared too: KeyNo becomes empty and
            ' EditFlag becomes NotRegistered. With False both are kept, so a key can be emptied of
            ' content while keeping its number and state.
            If _DoInit Then
                myKeyNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If

            ' Cleared whichever mode is used.
            myName = ""
            ' Visual Basic converts the Boolean False to the text "False" for these String fields.
            ' Afterwards CBool reads them as False, and Equals sees "false" after lowercasing.
            myEnableScanSetting = False
            myEnableCommunicationSetting = False
            ' Resets the existing objects in place instead of replacing them, so any outside
            ' reference obtained through the properties sees the reset. myReferLicence and
            ' myReferAuthority are left as they are.
            myJobCommonConfiguration.SetDefault()
            myScanConfiguration.SetDefault()
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myPrintConfiguration.SetDefault()
        End Sub

        ''' <summary>
        ''' A derived display value kept out of XML. Only KeyNo itself is serialized.
        ''' </summary>
        <XmlIgnore()>
        Public ReadOnly Property DispKeyNo() As String
            Get
                ' Numeric key numbers are left-padded with zeros to LENGTH_NUMBER characters. For
                ' example, "7" gives "007" and "42" gives "042", while "1234" stays "1234" because
                ' PadLeft never truncates. Empty or non-numeric text gives an empty string.
                If IsNumeric(myKeyNo) Then
                    Return myKeyNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' 通信設定が有効かどうか調べる
        ''' </summary>
        ''' <returns>有効の場合True、無効の場合False</returns>
        <XmlIgnore()>
        Public Property IsEnableCommunicationSetting() As Boolean
            Get
                ' Numeric text converts as well: "0" gives False and any other number gives True.
                ' After construction the field holds "False", so this returns False.
                Return CBool(myEnableCommunicationSetting)
            End Get
            Set(ByVal Value As Boolean)
                ' The Boolean is stored as its text, "True" or "False", which Equals later
                ' compares after lowercasing.
                myEnableCommunicationSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' スキャン設定が有効かどうか調べる
        ''' </summary>
        ''' <returns>有効の場合True、無効の場合False</returns>
        <XmlIgnore()>
        Public Property IsEnableScanSetting() As Boolean
            Get
                ' Converts the text in the same way as IsEnableCommunicationSetting. The setter
                ' below writes "True" or "False".
                Return CBool(myEnableScanSetting)
            End Get
            Set(ByVal Value As Boolean)
                myEnableScanSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' 登録されているか調べる
        ''' </summary>
        ''' <returns>登録されている場合True、登録されていない場合False</returns>
        Public Function IsEntry() As Boolean
            ' A newly constructed key has NotRegistered (an empty key, as SdkLib V7.1 and plug-in
            ' 035 read it), which does not count here.
            Select Case Me.myEditFlag
                ' Appended and Modified count both here and in IsEdited. The two error flags fall
                ' to Case Else and are added back only by IsExist.
                Case EEditFlag.Modified, _
                EEditFlag.Appended, _
                EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集されているか調べる
        ''' </summary>
        ''' <returns>編集されている場合True、編集されていない場合False</returns>
        Public Function IsEdited() As Boolean
            ' Registered counts as an entry but not as edited; Deleted counts as edited but not as
            ' an entry.
            Select Case Me.myEditFlag
                ' Together with IsEntry, these three flags split edits into two groups: IsEntry is
                ' True for Appended and Modified and False for Deleted.
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' エラーの状態か調べる
        ''' </summary>
        ''' <returns>エラーの状態の場合True、エラーの状態ではない場合False</returns>
        Public Function IsError() As Boolean
            ' OnError and OnErrorDuplicate are the only error states, and neither counts as an entry.
            Select Case Me.myEditFlag
                ' Either error flag makes IsExist return True even though IsEntry is False.
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' エントリーしているか調べる
        ''' </summary>
        ''' <returns>エントリーしている場合True、エントリーしていない場合False</returns>
        Public Function IsExist() As Boolean
            ' Uses Or, which does not short-circuit, so both checks always run; each only reads
            ' myEditFlag. The result is True for Registered, Modified, Appended, OnError and
            ' OnErrorDuplicate, and False for NotRegistered and Deleted.
            Return Me.IsEntry() Or Me.IsError()
        End Function


        ''' <summary>
        ''' A Boolean view over myReferAuthority, kept out of XML. Only the ReferAuthority text is
        ''' serialized.
        ''' </summary>
        <XmlIgnore()>
        Public Property IsEnableReferAuthority() As Boolean
            Get
                ' Compared with the = operator. Visual Basic treats Nothing as an empty string
                ' there, so a Nothing field, "Off" or any other text gives False.
                If Me.myReferAuthority = REFERAUTHORITY_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                ' The setter always writes one of the two constants, so a value that has passed
                ' through this property reads back unchanged.
                If value Then
                    Me.myReferAuthority = REFERAUTHORITY_ON
                Else
                    Me.myReferAuthority = REFERAUTHORITY_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Maps the SendMode text of the send configuration's address info to SendModeType by
        ''' comparing it against each listed name. The Select Case uses string equality, which
        ''' treats Nothing as an empty string, so a Nothing SendMode lands on the "" case and gives
        ''' NotRegistered. Text that matches no case leaves the Select without a Return, and the
        ''' function then returns the default value of SendModeType, the member whose value is zero.
        ''' </summary>
        Public Function WhatIsMySendMode() As SendModeType
            Select Case mySendConfiguration.AddressInfo.SendMode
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
                ' Empty text maps to NotRegistered, which is distinct from the literal "None" that
                ' maps to SendModeType.None.
                Case ""
                    Return SendModeType.NotRegistered
                Case "SipFax"
                    Return SendModeType.SipFax
                Case "IPAddressFax"
                    Return SendModeType.IPAddressFax
                Case "WebDav"
                    Return SendModeType.WebDav
            End Select
        End Function

        ''' <summary>
        ''' 送信グループを返す
        ''' </summary>
        Public Function WhatIsMySendGroup() As SendGroupType
            ' Only "Scan" and "Fax" are recognized. Any other text, including an empty string,
            ' returns DoNotCare, so unlike WhatIsMySendMode this method always reaches a Return.
            Select Case mySendConfiguration.SendGroup
                Case "Scan"
                    Return SendGroupType.Scan
                Case "Fax"
                    Return SendGroupType.Fax
                Case Else
                    Return SendGroupType.DoNotCare
            End Select
        End Function

        Public Function IsSendGroupScan() As Boolean
            ' A key whose group is DoNotCare makes both IsSendGroupScan and IsSendGroupFax return
            ' False.
            Return WhatIsMySendGroup() = SendGroupType.Scan
        End Function

        Public Function IsSendGroupFax() As Boolean
            Return WhatIsMySendGroup() = SendGroupType.Fax
        End Function


        Public Function WhatIsMyTargetModel() As TargetModelType
            ' Only "Monochrome" and "Color" are recognized. Any other text, or Nothing, leaves the
            ' Select without a Return, and the function then returns the TargetModelType member
            ' whose value is zero.
            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return TargetModelType.Monochrome
                Case "Color"
                    Return TargetModelType.Color

            End Select
        End Function

#End Region

#Region "CSVデータCreate"
        ''' <summary>
        ''' Column names for the package export header, in the same order as the property paths in
        ''' GetPackageDataRecord. The name at index i labels the value read from path i, so any
        ''' entry added, removed or moved here must be changed in both lists together.
        ''' </summary>
        Private Shared m_PackageDataName As StringCollection
        ''' <summary>
        ''' The shared constructor runs once, before the first use of any shared member or the first
        ''' instance, so GetPackageHeader always sees the full list.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName = New StringCollection
            m_PackageDataName.Add("ProgramKeyNo")
            m_PackageDataName.Add("Name")
            m_PackageDataName.Add("SendGroup")
            m_PackageDataName.Add("SendMode")
            m_PackageDataName.Add("UseReferLicence")
            m_PackageDataName.Add("ReferPossibleLevel")
            m_PackageDataName.Add("ReferGroupNo")
            m_PackageDataName.Add("EMailTo")
            m_PackageDataName.Add("FTPUser")
            m_PackageDataName.Add("FTPPassword")
            m_PackageDataName.Add("FTPFolder")
            m_PackageDataName.Add("FTPAddress")
            m_PackageDataName.Add("FTPPortNo")
            m_PackageDataName.Add("FTPProxy")
            m_PackageDataName.Add("FTPAnonymous")
            m_PackageDataName.Add("FTPPassive")
            m_PackageDataName.Add("SMBHost")
            m_PackageDataName.Add("SMBUser")
            m_PackageDataName.Add("SMBPassword")
            m_PackageDataName.Add("SMBFolder")
            m_PackageDataName.Add("BoxName")
            m_PackageDataName.Add("BoxID")
            m_PackageDataName.Add("FaxPhoneNumber")
            m_PackageDataName.Add("IfaxTo")
            m_PackageDataName.Add("SipFaxPhoneNumber")
            m_PackageDataName.Add("IPAddressFaxHost")
            m_PackageDataName.Add("IPAddressFax PortNo")
            m_PackageDataName.Add("AbbrNo")
            m_PackageDataName.Add("GroupAbbrNo")
            ' This column carries AddressInfo.SmimeData. The certificate itself is not part of
            ' this row; GetSmimePackageDataRecord writes CertificationData in its own row layout.
            m_PackageDataName.Add("SmimeData")
            m_PackageDataName.Add("FaxCapability")
            m_PackageDataName.Add("FaxCommLineAuto")
            m_PackageDataName.Add("FaxCommLineLine")
            m_PackageDataName.Add("FaxOverseas")
            m_PackageDataName.Add("FaxECM")
            m_PackageDataName.Add("FaxV34Modem")
            m_PackageDataName.Add("FaxCheck")
            m_PackageDataName.Add("NetworkFaxModel")
            m_PackageDataName.Add("IfaxCapability")
            m_PackageDataName.Add("Resol200_100")
            m_PackageDataName.Add("Resol200_200")
            m_PackageDataName.Add("Resol400_400")
            m_PackageDataName.Add("Resol600_600")
            m_PackageDataName.Add("FaxOriginalWidth1")
            m_PackageDataName.Add("FaxOriginalWidth2")
            m_PackageDataName.Add("FaxOriginalWidth3")
            m_PackageDataName.Add("Compression_Mh")
            m_PackageDataName.Add("Compression_Mr")
            m_PackageDataName.Add("Compression_Mmr")
            m_PackageDataName.Add("EnableScanSetting")
            m_PackageDataName.Add("EnableCommunicationSetting")
            m_PackageDataName.Add("JobName")
            m_PackageDataName.Add("ColorInfoAuto")
            m_PackageDataName.Add("ColorInfoMode")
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
            m_PackageDataName.Add("DateStamp_CharacterPoint")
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
            m_PackageDataName.Add("PageStamp_CharacterPoint")
            m_PackageDataName.Add("HeaderFooterStamp_Enable")
            m_PackageDataName.Add("HeaderFooterStamp_HeaderFooterID")
            m_PackageDataName.Add("Notification")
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
            m_PackageDataName.Add("WebDavUser")
            m_PackageDataName.Add("WebDavPassword")
            m_PackageDataName.Add("WebDavFolder")
            m_PackageDataName.Add("WebDavAddress")
            m_PackageDataName.Add("WebDavPortNo")
            m_PackageDataName.Add("WebDavProxy")
            m_PackageDataName.Add("WebDavSsl")
            m_PackageDataName.Add("Compression_JpegColor")
            m_PackageDataName.Add("Compression_JpegGray")
            m_PackageDataName.Add("GroundAdjustmentMode")
            m_PackageDataName.Add("PageUnit")
            m_PackageDataName.Add("DateStamp_CharacterType")
            m_PackageDataName.Add("PageStamp_CharacterType")
            m_PackageDataName.Add("SearchablePdf_Enable")
            m_PackageDataName.Add("SearchablePdf_SelectLanguage")
            m_PackageDataName.Add("SearchablePdf_DirectionCorrectionSetting")
            m_PackageDataName.Add("OutlinePdf")
            m_PackageDataName.Add("EmailInfoAttachmentFileSetting")
            m_PackageDataName.Add("PDF_A")
            m_PackageDataName.Add("LinearizedPdf")
            m_PackageDataName.Add("OfficeOpenXml_OcrEnable")
            m_PackageDataName.Add("OfficeOpenXml_SelectLanguage")
            m_PackageDataName.Add("OfficeOpenXml_DirectionCorrectionSetting")
            m_PackageDataName.Add("WhitePaperRemoval")
            m_PackageDataName.Add("FaxResolution")
            m_PackageDataName.Add("ThinPaperOriginMode")
            m_PackageDataName.Add("DespeckleOriginMode")
            m_PackageDataName.Add("SearchablePdfAutoFileName")
            m_PackageDataName.Add("OfficeOpenXml_OutputType")
            m_PackageDataName.Add("SignatureSetting_Signature")
            m_PackageDataName.Add("SignatureSetting_EncryptionLevel")
        End Sub

        ''' <summary>
        ''' Joins the names with tabs and leaves no trailing tab: for names A, B and C the result is
        ''' A, tab, B, tab, C. With isVLAN, a NetworkType column comes first, matching the NW2 value
        ''' that GetPackageDataRecord writes in the same mode, so the header and the records must be
        ''' built with the same isVLAN.
        ''' </summary>
        Public Shared Function GetPackageHeader(Optional ByVal isVLAN As Boolean = False) As String
            Dim sb As New StringBuilder

            If isVLAN Then
                sb.Append("NetworkType" & ControlChars.Tab)
            End If

            ' The loop stops one name short of the end, so the last name is appended afterwards
            ' without a separator. The list must not be empty, and the shared constructor ensures
            ' it is not.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                sb.Append(m_PackageDataName(i) + ControlChars.Tab)
            Next

            sb.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return sb.ToString
        End Function

        ''' <summary>
        ''' DatarecordをAddressTypeごとにString形式で取得する
        ''' </summary>
        Public Function GetPackageDataRecord(Optional ByVal isVLAN As Boolean = False) As String
            Dim sb As New StringBuilder

            ' Dotted property paths read from this key, one per column, in the same order as
            ' m_PackageDataName; the value for path i goes under header name i.
            Dim itr() As String = {"KeyNo", _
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
                                   "ScanConfiguration.SignatureSetting.EncryptionLevel"
                                   }


            ' NW2 fills the NetworkType column that GetPackageHeader(True) adds at the front.
            If isVLAN Then
                sb.Append("NW2" & ControlChars.Tab)
            End If

            For Each path As String In itr
                ' Appends whatever CDataUtility.GetValueByPath returns for this key and the
                ' current path, through StringBuilder.Append.
                sb.Append(DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility.GetValueByPath(Me, path))
                ' A reference comparison against the last array element. String literals are
                ' interned, so this is True only for the final path as long as no earlier path has
                ' the same text, which means each entry must stay distinct. Every other value is
                ' followed by a tab, so the row has exactly one field per path.
                If path IsNot itr(itr.Length - 1) Then
                    sb.Append(ControlChars.Tab)
                End If
            Next

            Return sb.ToString
        End Function

        ''' <summary>
        ''' Fixed columns AddressType, AddressNo, CertSize and CertData, with NetworkType first when
        ''' isVLAN is set, in the same order as the row from GetSmimePackageDataRecord.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader(Optional ByVal isVLAN As Boolean = False) As String
            If isVLAN Then
                Return "NetworkType" & ControlChars.Tab & "AddressType" & ControlChars.Tab & _
                        "AddressNo" & ControlChars.Tab & _
                        "CertSize" & ControlChars.Tab & _
                            "CertData"
            Else
                Return "AddressType" & ControlChars.Tab & _
                        "AddressNo" & ControlChars.Tab & _
                        "CertSize" & ControlChars.Tab & _
                            "CertData"
            End If

        End Function

        ''' <summary>
        ''' Builds one certificate row: AddressType is always "ProgramKey", AddressNo is the raw
        ''' KeyNo rather than the padded DispKeyNo, and then come the size and the converted
        ''' certificate text.
        ''' </summary>
        Public Function GetSmimePackageDataRecord(Optional ByVal isVLAN As Boolean = False) As String
            Dim certSize As Integer = 0

            ' certData is read once. If it is Nothing, certSize stays 0.
            Dim certData As String = Me.SendConfiguration.AddressInfo.CertificationData
            If Not Me.SendConfiguration.AddressInfo.CertificationData Is Nothing Then
                ' The length is halved, treating the text as hex digits with two per byte, so a
                ' 2048-character string gives 1024. The division yields a Double and
                ' Convert.ToInt32 rounds half to even, so an odd length of 7 gives 4 and a length
                ' of 5 gives 2.
                certSize = Convert.ToInt32((certData.Length / 2))
            End If

            ' NW2 fills the NetworkType column that GetSmimePackageHeader(True) adds at the front.
            If isVLAN Then
                Return "NW2" & ControlChars.Tab & "ProgramKey" & ControlChars.Tab & _
                    CType(Me.KeyNo, String) & ControlChars.Tab & _
                            CType(certSize, String) & ControlChars.Tab & _
                            DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(certData)

            Else
                ' The same fields without the NetworkType column, matching
                ' GetSmimePackageHeader(False).
                Return "ProgramKey" & ControlChars.Tab & _
                    CType(Me.KeyNo, String) & ControlChars.Tab & _
                        CType(certSize, String) & ControlChars.Tab & _
                            DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(certData)
            End If
        End Function

#End Region
    End Class
End Namespace
