' Holds one program key's settings as an XML-serializable object: key number, name, two enable
' flags kept as text, a refer-authority switch, an edit state, and owned job, scan, print, send,
' fax and licence configuration objects. The constructor creates each configuration object before
' calling SetDefault, because SetDefault resets those objects in place. Copy and Equals walk the
' same members and hand each nested object to its own Copy or Equals. The IsEntry, IsEdited,
' IsError and IsExist checks read the edit state, and the WhatIs methods map strings from the send
' and fax configuration to enums. For export, the shared constructor fills column headers that
' GetPackageHeader joins with tabs; GetPackageDataRecord writes the values, looked up by dotted
' path, in the same column order, and the S/MIME pair does the same for certificate data.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectInterface
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter

Namespace Address

    ''' <summary>
    ''' XmlSerializer maps this class to the XML type name ProgramKey. It needs the public
    ''' parameterless constructor below, and each public read-write property not marked XmlIgnore is
    ''' serialized. As a result, the string-backed settings are stored and the Boolean views over
    ''' them are skipped.
    ''' </summary>
    <XmlType("ProgramKey")> _
    Public Class CProgramKey

        ''' <summary>
        ''' The key number is kept as text. DispKeyNo pads it only when it is numeric, and
        ''' SetDefault(True) clears it to an empty string.
        ''' </summary>
        Private myKeyNo As String
        Private myName As String
        ''' <summary>
        ''' Holds REFERAUTHORITY_ON or REFERAUTHORITY_OFF when set through IsEnableReferAuthority.
        ''' The constructor starts it at On, and SetDefault never changes it.
        ''' </summary>
        Private myReferAuthority As String
        ''' <summary>
        ''' Stored as text rather than Boolean. After construction it holds "False", from
        ''' CStr(False) in SetDefault. IsEnableScanSetting reads it with CBool, so it must stay text
        ''' that CBool accepts, such as "True" or "False".
        ''' </summary>
        Private myEnableScanSetting As String
        ''' <summary>
        ''' Same text form as the scan setting. IsEnableCommunicationSetting converts it with CBool
        ''' in both directions.
        ''' </summary>
        Private myEnableCommunicationSetting As String
        ''' <summary>
        ''' The five configuration objects below are owned by this key. The constructor creates each
        ''' one, SetDefault resets each in place, and Copy gives the copy its own instances. Each
        ''' must exist whenever SetDefault, Copy or Equals runs, since they call members on it
        ''' directly.
        ''' </summary>
        Private myJobCommonConfiguration As Parameter.CJobCommonConfiguration
        Private myScanConfiguration As Parameter.CScanConfiguration
        Private myPrintConfiguration As Parameter.CPrintConfiguration
        Private mySendConfiguration As Parameter.CSendConfiguration
        Private myFaxConfiguration As Parameter.CFaxConfiguration
        ''' <summary>
        ''' The edit state behind IsEntry, IsEdited, IsError and IsExist. Copy carries it over, but
        ''' Equals does not compare it.
        ''' </summary>
        Private myEditFlag As EEditFlag
        ''' <summary>
        ''' Created after SetDefault in the constructor and never touched by SetDefault, so
        ''' resetting a key keeps its licence settings.
        ''' </summary>
        Private myReferLicence As Parameter.CReferLicence

        ''' <summary>
        ''' Target width used by DispKeyNo when it left-pads a numeric key number with zeros.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3
        ''' <summary>
        ''' The exact strings that IsEnableReferAuthority writes and compares against. Any other
        ''' stored value reads as disabled.
        ''' </summary>
        Public Const REFERAUTHORITY_ON As String = "On"
        Public Const REFERAUTHORITY_OFF As String = "Off"

        Public Property KeyNo() As String
            Get
                Return myKeyNo
            End Get
            Set(ByVal Value As String)
                myKeyNo = Value
            End Set
        End Property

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
                Return myReferAuthority
            End Get
            Set(ByVal Value As String)
                myReferAuthority = Value
            End Set
        End Property

        Public Property EnableScanSetting() As String
            Get
                Return myEnableScanSetting
            End Get
            Set(ByVal Value As String)
                myEnableScanSetting = Value
            End Set
        End Property

        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal Value As String)
                myEnableCommunicationSetting = Value
            End Set
        End Property

        Public Property JobCommonConfiguration() As Parameter.CJobCommonConfiguration
            Get
                Return myJobCommonConfiguration
            End Get
            Set(ByVal Value As Parameter.CJobCommonConfiguration)
                myJobCommonConfiguration = Value
            End Set
        End Property

        Public Property ScanConfiguration() As Parameter.CScanConfiguration
            Get
                Return myScanConfiguration
            End Get
            Set(ByVal Value As Parameter.CScanConfiguration)
                myScanConfiguration = Value
            End Set
        End Property

        Public Property PrintConfiguration() As Parameter.CPrintConfiguration
            Get
                Return myPrintConfiguration
            End Get
            Set(ByVal Value As Parameter.CPrintConfiguration)
                myPrintConfiguration = Value
            End Set
        End Property

        Public Property SendConfiguration() As Parameter.CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal Value As Parameter.CSendConfiguration)
                mySendConfiguration = Value
            End Set
        End Property

        Public Property FaxConfiguration() As Parameter.CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal Value As Parameter.CFaxConfiguration)
                myFaxConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' Not marked XmlIgnore, so the edit state is part of the serialized form along with the
        ''' settings.
        ''' </summary>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

        Public Property ReferLicence() As Parameter.CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As Parameter.CReferLicence)
                myReferLicence = Value
            End Set
        End Property

        ''' <summary>
        ''' Order matters here: the configuration objects must exist before SetDefault(False) calls
        ''' SetDefault on each of them. A fresh key ends with empty KeyNo and Name, "False" in both
        ''' enable settings, EditFlag NotRegistered, a new ReferLicence and ReferAuthority On.
        ''' </summary>
        Public Sub New()

            ' These empty strings are only temporary for the enable settings: SetDefault below
            ' replaces both with "False", while KeyNo and Name stay empty.
            myKeyNo = ""
            myName = ""
            myEnableScanSetting = ""
            myEnableCommunicationSetting = ""

            myJobCommonConfiguration = New Parameter.CJobCommonConfiguration
            myScanConfiguration = New Parameter.CScanConfiguration
            myPrintConfiguration = New Parameter.CPrintConfiguration
            mySendConfiguration = New Parameter.CSendConfiguration
            myFaxConfiguration = New Parameter.CFaxConfiguration
            ' A new key starts unregistered. SetDefault(False) leaves this value as it is.
            myEditFlag = EEditFlag.NotRegistered

            'Default値設定
            SetDefault(False)

            ' Created after SetDefault because SetDefault does not use it. It must exist before
            ' Copy or Equals, which call its Copy and Equals.
            myReferLicence = New Parameter.CReferLicence()
            ' The default refer authority is On, so IsEnableReferAuthority reads True for a new
            ' key.
            myReferAuthority = REFERAUTHORITY_ON
        End Sub

        ''' <summary>
        ''' Builds a new key through the constructor, which already creates default objects, then
        ''' overwrites every member. The nested configurations and ReferLicence go through their own
        ''' Copy, so the two keys do not share those objects. Strings are immutable, so plain
        ''' assignment is enough for them. EditFlag is copied too, so a copy of a Deleted key is
        ''' also Deleted.
        ''' </summary>
        Public Function Copy() As CProgramKey

            Dim myProgramKey As CProgramKey = New CProgramKey()
            With myProgramKey
                .KeyNo = Me.KeyNo
                .Name = Me.Name

                .EditFlag = Me.EditFlag
                .EnableScanSetting = Me.EnableScanSetting
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                .JobCommonConfiguration = Me.JobCommonConfiguration.Copy()
                .ScanConfiguration = Me.ScanConfiguration.Copy()
                .PrintConfiguration = Me.PrintConfiguration.Copy()
                .SendConfiguration = Me.SendConfiguration.Copy()
                .FaxConfiguration = Me.FaxConfiguration.Copy()
                .ReferLicence = Me.ReferLicence.Copy()
                .ReferAuthority = Me.ReferAuthority
            End With
            ' Assigning to the function name sets the return value, which End Function then
            ' returns.
            Copy = myProgramKey

        End Function

        ''' <summary>
        ''' An overload taking CProgramKey, so it is chosen over Object.Equals only when the
        ''' argument's static type is CProgramKey. Members are compared in turn, returning False at
        ''' the first difference. The argument must not be Nothing, since its members are read
        ''' directly. EditFlag is not compared, so a Modified key and a Registered key with the same
        ''' settings are equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CProgramKey) As Boolean
            Dim myProgramKey As CProgramKey = objInfo

            ' KeyNo, Name and ReferAuthority use String.Equals, which is ordinal and
            ' case-sensitive, so "On" and "on" differ.
            If Me.KeyNo.Equals(myProgramKey.KeyNo) = False Then Return False
            If Me.Name.Equals(myProgramKey.Name) = False Then Return False

            ' The enable settings are compared after ToLower, so "True" and "true" count as equal.
            ' This matches CBool, which reads both the same way.
            If Me.EnableScanSetting.ToLower.Equals(myProgramKey.EnableScanSetting.ToLower) = False Then Return False
            If Me.EnableCommunicationSetting.ToLower.Equals(myProgramKey.EnableCommunicationSetting.ToLower) = False Then Return False
            ' The nested objects are compared by their own Equals, whose rules are defined in
            ' those classes.
            If Me.JobCommonConfiguration.Equals(myProgramKey.JobCommonConfiguration) = False Then Return False
            If Me.ScanConfiguration.Equals(myProgramKey.ScanConfiguration) = False Then Return False
            If Me.PrintConfiguration.Equals(myProgramKey.PrintConfiguration) = False Then Return False
            If Me.SendConfiguration.Equals(myProgramKey.SendConfiguration) = False Then Return False
            If Me.FaxConfiguration.Equals(myProgramKey.FaxConfiguration) = False Then Return False
            If Me.ReferLicence.Equals(myProgramKey.ReferLicence) = False Then Return False
            If Me.ReferAuthority.Equals(myProgramKey.ReferAuthority) = False Then Return False
            Return True

        End Function

        ''' <summary>
        ''' Resets the settings to their defaults in place. With _DoInit False, as the constructor
        ''' calls it, KeyNo and EditFlag are kept. With True, the key number is also cleared and the
        ''' state set back to NotRegistered. ReferLicence and ReferAuthority are not reset in either
        ''' case.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)

            If _DoInit = True Then

                myKeyNo = ""
                myEditFlag = EEditFlag.NotRegistered

            End If

            Me.myName = ""
            ' CStr(False) gives "False", the same text the Boolean setters write, so both Boolean
            ' views read False afterwards.
            Me.myEnableScanSetting = CStr(False)
            Me.myEnableCommunicationSetting = CStr(False)
            ' Each owned configuration object is reset in place rather than replaced, so any other
            ' reference to one of these objects sees the reset values.
            Me.myJobCommonConfiguration.SetDefault()
            Me.myScanConfiguration.SetDefault()

            'SendConfiguration初期化（引数無し）
            Me.mySendConfiguration.SetDefault()

            'FaxConfiguration初期化（引数無し）
            Me.myFaxConfiguration.SetDefault()

            Me.myPrintConfiguration.SetDefault()

        End Sub

        ''' <summary>
        ''' Display form of KeyNo, excluded from XML. A numeric key is left-padded with zeros to
        ''' LENGTH_NUMBER characters: "7" becomes "007" and "42" becomes "042". PadLeft never
        ''' shortens, so "1234" stays "1234". A non-numeric key, including an empty one, shows as an
        ''' empty string.
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property DispKeyNo() As String
            Get

                'プログラムキー用の数字に0をパディングする
                If IsNumeric(Me.myKeyNo) Then
                    DispKeyNo = Me.myKeyNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    DispKeyNo = ""
                End If

            End Get
        End Property

        ''' <summary>
        ''' Boolean view over the communication setting string, excluded from XML so only the string
        ''' is serialized. The getter uses CBool on the text, so "True" or "False" in any case
        ''' convert, while text CBool cannot read, such as an empty string, raises
        ''' InvalidCastException. The setter always writes "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
            Public Property IsEnableCommunicationSetting() As Boolean
            Get
                IsEnableCommunicationSetting = CBool(myEnableCommunicationSetting)
            End Get
            Set(ByVal value As Boolean)
                myEnableCommunicationSetting = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' The same conversion as IsEnableCommunicationSetting, applied to the scan setting string.
        ''' </summary>
        <XmlIgnore()> _
            Public Property IsEnableScanSetting() As Boolean
            Get
                IsEnableScanSetting = CBool(myEnableScanSetting)
            End Get
            Set(ByVal value As Boolean)
                myEnableScanSetting = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' True for the Modified, Appended and Registered states. Deleted, NotRegistered and the
        ''' error states all give False.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                ' Deleted is listed on its own but gives the same result as Case Else.
                Case EEditFlag.Deleted
                    Return False
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' True for Modified, Appended and Deleted. Registered, NotRegistered and the error states
        ''' give False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Only OnError and OnErrorDuplicate count here. IsExist adds these two states to those
        ''' IsEntry accepts.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' True for Modified, Appended, Registered, OnError and OnErrorDuplicate. Or does not
        ''' short-circuit, so both checks always run; neither changes any state.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' Boolean view of ReferAuthority, excluded from XML. Only the exact text "On" reads True,
        ''' so "Off", "on" or an empty string all read False. The setter writes one of the two
        ''' constants.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableReferAuthority() As Boolean
            Get
                If Me.myReferAuthority = REFERAUTHORITY_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myReferAuthority = REFERAUTHORITY_ON
                Else
                    myReferAuthority = REFERAUTHORITY_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Maps the send mode text in the send configuration's address info to SendModeType by
        ''' exact match. Text that matches no case leaves the function without a Return, so it
        ''' yields the default value of SendModeType.
        ''' </summary>
        Public Function WhatIsMySendMode() As SendModeType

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
                ' Empty text maps to NotRegistered, a separate result from the literal "None".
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
        ''' Only "Scan" and "Fax" select a group. Any other send group text, including an empty
        ''' string, gives DoNotCare.
        ''' </summary>
        Public Function WhatIsMySendGroup() As SendGroupType

            Select Case Me.mySendConfiguration.SendGroup
                Case "Scan"
                    Return SendGroupType.Scan
                Case "Fax"
                    Return SendGroupType.Fax
                Case Else
                    Return SendGroupType.DoNotCare
            End Select

        End Function

        ''' <summary>
        ''' True only when WhatIsMySendGroup gives Scan. Both Fax and DoNotCare give False, so this
        ''' is not simply the opposite of IsSendGroupFax.
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean

            If WhatIsMySendGroup() = SendGroupType.Scan Then
                Return True
            End If
            Return False

        End Function

        ''' <summary>
        ''' True only for the Fax group. A key whose group is DoNotCare is neither scan nor fax.
        ''' </summary>
        Public Function IsSendGroupFax() As Boolean

            If WhatIsMySendGroup() = SendGroupType.Fax Then
                Return True
            End If
            Return False

        End Function


        ''' <summary>
        ''' Reads the network fax model text from the fax configuration. "Monochrome" and "Color"
        ''' map to their enum members. Any other text falls past the Select, so the function returns
        ''' the default value of TargetModelType.
        ''' </summary>
        Public Function WhatIsMyTargetModel() As TargetModelType

            Select Case Me.myFaxConfiguration.NetworkFaxMode.Model

                Case "Monochrome"
                    Return TargetModelType.Monochrome
                Case "Color"
                    Return TargetModelType.Color

            End Select

        End Function

        'パッケージング用ヘッダを取得します
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection
        ''' <summary>
        ''' Runs once, before the class is first used, and fills the export header names. Each name
        ''' must sit at the same position as its path in the cols array of GetPackageDataRecord,
        ''' because columns are matched by position. Adding or moving a field means changing both
        ''' lists at the same index. Names and paths differ: "ProgramKeyNo" heads the column filled
        ''' from "KeyNo".
        ''' </summary>
        Shared Sub New()
            m_PackageDataName = New System.Collections.Specialized.StringCollection()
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

        End Sub
        ''' <summary>
        ''' Joins the header names with tabs and leaves no trailing tab. The loop appends every name
        ''' but the last followed by vbTab, then the last name alone, so names A, B and C give
        ''' "A&lt;tab&gt;B&lt;tab&gt;C". It indexes the last element, which is there because the
        ''' shared constructor fills the collection before any use.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String

            Dim data As System.Text.StringBuilder = New System.Text.StringBuilder()
            For i As Integer = 0 To m_PackageDataName.Count - 2
                data.Append(m_PackageDataName(i) + vbTab)
            Next
            data.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return data.ToString()
        End Function

        ''' <summary>
        ''' パッケージング用データを取得します
        ''' </summary>
        ''' <returns>データ</returns>
        Public Function GetPackageDataRecord() As String

            Dim data As System.Text.StringBuilder = New System.Text.StringBuilder()
            Dim str As String
            ' Dotted member paths, one per export column, in the same order as the header names in
            ' the shared constructor. The first two read KeyNo and Name on this key; the rest walk
            ' into the nested configuration and licence objects.
            Dim cols() As String = _
                    New String() { _
                        "KeyNo", "Name", "SendConfiguration.SendGroup", _
                        "SendConfiguration.AddressInfo.SendMode", "ReferLicence.UseReferLicence", "ReferLicence.ReferPossibleLevel", "ReferLicence.ReferGroupNo", _
                        "SendConfiguration.AddressInfo.EmailMode.ToInfo", _
                        "SendConfiguration.AddressInfo.FtpServerMode.User", "SendConfiguration.AddressInfo.FtpServerMode.Password", "SendConfiguration.AddressInfo.FtpServerMode.Folder", "SendConfiguration.AddressInfo.FtpServerMode.Address", "SendConfiguration.AddressInfo.FtpServerMode.PortNo", "SendConfiguration.AddressInfo.FtpServerMode.Proxy", "SendConfiguration.AddressInfo.FtpServerMode.Anonymous", "SendConfiguration.AddressInfo.FtpServerMode.Passive", _
                        "SendConfiguration.AddressInfo.SmbMode.Host", "SendConfiguration.AddressInfo.SmbMode.User", "SendConfiguration.AddressInfo.SmbMode.Password", "SendConfiguration.AddressInfo.SmbMode.Folder", _
                        "SendConfiguration.AddressInfo.BoxMode.Name", "SendConfiguration.AddressInfo.BoxMode.BoxID", _
                        "SendConfiguration.AddressInfo.FaxMode.PhoneNumber", _
                        "SendConfiguration.AddressInfo.IfaxMode.ToInfo", _
                        "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber", _
                        "SendConfiguration.AddressInfo.IPAddressFaxMode.Host", "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo", _
                        "SendConfiguration.AddressInfo.AbbrNo", "SendConfiguration.AddressInfo.GroupAbbrNo", "SendConfiguration.AddressInfo.SmimeData", _
                        "FaxConfiguration.FaxCommonMode.FaxCapability", "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo", "FaxConfiguration.FaxCommonMode.CommLine.CommLine", "FaxConfiguration.FaxCommonMode.Overseas", "FaxConfiguration.FaxCommonMode.Ecm", "FaxConfiguration.FaxCommonMode.V34Modem", "FaxConfiguration.FaxCommonMode.Check", _
                        "FaxConfiguration.NetworkFaxMode.Model", _
                        "FaxConfiguration.IfaxMode.Capability.IfaxCapability", _
                        "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600", _
                        "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1", "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2", "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3", _
                        "FaxConfiguration.IfaxMode.Capability.Compression.Mh", "FaxConfiguration.IfaxMode.Capability.Compression.Mr", "FaxConfiguration.IfaxMode.Capability.Compression.Mmr", _
                        "EnableScanSetting", "EnableCommunicationSetting", "JobCommonConfiguration.JobInfo.JobName", _
                        "JobCommonConfiguration.ColorInfo.AutoInfo", "JobCommonConfiguration.ColorInfo.Mode", "JobCommonConfiguration.ImageAdjust.AutoExpo", "JobCommonConfiguration.ImageAdjust.Brightness", "JobCommonConfiguration.ImageAdjust.Density", "JobCommonConfiguration.ImageAdjust.MonochromeDensity", "JobCommonConfiguration.ImageAdjust.BackGroundDensity", _
                        "ScanConfiguration.DuplexMode", "ScanConfiguration.CoverAndDuplex", "ScanConfiguration.DividedReading", _
                        "ScanConfiguration.Thick", "ScanConfiguration.NoImageAreaErase", "ScanConfiguration.FullRangeImage", "ScanConfiguration.DoneStamp", "ScanConfiguration.OriginalOrientation.Direction", "ScanConfiguration.OriginalImage.Type", _
                        "ScanConfiguration.OriginalSize.AutoInfo", "ScanConfiguration.OriginalSize.SizeCode", "ScanConfiguration.OriginalSize.Dimension.X", "ScanConfiguration.OriginalSize.Dimension.Y", "ScanConfiguration.OriginalSize.FeedDirection", _
                        "ScanConfiguration.SpecialOriginModeType", _
                        "ScanConfiguration.Resolution.Type", _
                        "ScanConfiguration.FileFormat", _
                        "ScanConfiguration.PdfMergeType", _
                        "ScanConfiguration.OutputPageMode", _
                        "ScanConfiguration.Zoom.AutoInfo", "ScanConfiguration.Zoom.XYZoom.X", "ScanConfiguration.Zoom.XYZoom.Y", _
                        "ScanConfiguration.OriginalErase.FrameErase", "ScanConfiguration.OriginalErase.Center", "ScanConfiguration.OriginalErase.Top", "ScanConfiguration.OriginalErase.Bottom", "ScanConfiguration.OriginalErase.Right", "ScanConfiguration.OriginalErase.Left", _
                        "ScanConfiguration.Bind.AutoInfo", "ScanConfiguration.Bind.Direction", _
                        "ScanConfiguration.BookCopy.Enable", "ScanConfiguration.BookCopy.BookCopyType", "ScanConfiguration.BookCopy.Bind", _
                        "PrintConfiguration.TextPrintInfo.Stamp.Enable", "PrintConfiguration.TextPrintInfo.Stamp.Only1stPage", "PrintConfiguration.TextPrintInfo.Stamp.TypeSelect", "PrintConfiguration.TextPrintInfo.Stamp.Type", "PrintConfiguration.TextPrintInfo.Stamp.DownloadFileID", "PrintConfiguration.TextPrintInfo.Stamp.Position", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Enable", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Direction", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Value", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Enable", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Direction", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Value", "PrintConfiguration.TextPrintInfo.Stamp.CharacterSize", "PrintConfiguration.TextPrintInfo.Stamp.Color", _
                        "PrintConfiguration.TextPrintInfo.DateStamp.Enable", "PrintConfiguration.TextPrintInfo.DateStamp.Only1stPage", "PrintConfiguration.TextPrintInfo.DateStamp.DateType", "PrintConfiguration.TextPrintInfo.DateStamp.TimeType", "PrintConfiguration.TextPrintInfo.DateStamp.CharacterPoint", "PrintConfiguration.TextPrintInfo.DateStamp.Position", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Enable", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Direction", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Value", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Enable", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Direction", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Value", "PrintConfiguration.TextPrintInfo.DateStamp.Color", _
                        "PrintConfiguration.TextPrintInfo.PageStamp.Enable", "PrintConfiguration.TextPrintInfo.PageStamp.Type", "PrintConfiguration.TextPrintInfo.PageStamp.StartPage", "PrintConfiguration.TextPrintInfo.PageStamp.StartChapter", "PrintConfiguration.TextPrintInfo.PageStamp.Position", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Enable", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Direction", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Value", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Enable", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Direction", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Value", "PrintConfiguration.TextPrintInfo.PageStamp.Color", "PrintConfiguration.TextPrintInfo.PageStamp.CharacterPoint", _
                        "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable", "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID", _
                        "SendConfiguration.NotificationMode.Notification", "SendConfiguration.NotificationMode.EmailMode.ToInfo", "SendConfiguration.EmailInfo.SubjectNo", "SendConfiguration.EmailInfo.ContentsNo", _
                        "FaxConfiguration.FaxSendMode.FCode", "FaxConfiguration.FaxSendMode.TxSUB", "FaxConfiguration.FaxSendMode.PasswordSend", "FaxConfiguration.FaxSendMode.TxPWD", "FaxConfiguration.FaxSendMode.Timer.Enable", "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour", "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute", _
                        "SendConfiguration.AddressInfo.WebDavMode.User", "SendConfiguration.AddressInfo.WebDavMode.Password", "SendConfiguration.AddressInfo.WebDavMode.Folder", "SendConfiguration.AddressInfo.WebDavMode.Address", "SendConfiguration.AddressInfo.WebDavMode.PortNo", "SendConfiguration.AddressInfo.WebDavMode.Proxy", "SendConfiguration.AddressInfo.WebDavMode.Ssl", _
                        "FaxConfiguration.IfaxMode.Capability.Compression.JpegColor", "FaxConfiguration.IfaxMode.Capability.Compression.JpegGray", _
                        "JobCommonConfiguration.ImageAdjust.GroundAdjustmentMode", _
                        "ScanConfiguration.PageUnit", _
                        "PrintConfiguration.TextPrintInfo.DateStamp.CharacterType", "PrintConfiguration.TextPrintInfo.PageStamp.CharacterType", _
                        "ScanConfiguration.SearchablePdf.Enable", "ScanConfiguration.SearchablePdf.SelectLanguage", _
                        "ScanConfiguration.SearchablePdf.DirectionCorrectionSetting", _
                        "ScanConfiguration.OutlinePdf", _
                        "SendConfiguration.EmailInfo.AttachmentFileSetting", _
                        "ScanConfiguration.Pdf_A", "ScanConfiguration.LinearizedPdf", "ScanConfiguration.OfficeOpenXml.OcrEnable", _
                        "ScanConfiguration.OfficeOpenXml.SelectLanguage", _
                        "ScanConfiguration.OfficeOpenXml.DirectionCorrectionSetting", _
                         "ScanConfiguration.WhitePaperRemoval", _
                         "ScanConfiguration.FaxResolution.Type", _
                         "ScanConfiguration.ThinPaperOriginMode", _
                         "ScanConfiguration.DespeckleOriginMode", _
                         "ScanConfiguration.SearchablePdf.SearchablePdfAutoFileName"}


            ' Each path is resolved against this key by CDataUtility.GetValueByPath, and the
            ' result is appended. A tab goes between values but not after the last, so the record
            ' lines up with GetPackageHeader column for column as long as both lists have the same
            ' entries in the same order.
            For i As Integer = 0 To cols.Length - 1
                str = cols(i)
                data.Append(CDataUtility.GetValueByPath(Me, str))
                If (i <> cols.Length - 1) Then
                    data.Append(vbTab)
                End If
            Next

            Return data.ToString()
        End Function


        ''' <summary>
        ''' Header for the S/MIME export: four tab-separated columns, in the same order that
        ''' GetSmimePackageDataRecord writes its fields.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader() As String
            Return "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
        End Function

        ''' <summary>
        ''' パッケージング用データを取得します
        ''' </summary>
        ''' <returns>データ</returns>
        Public Function GetSmimePackageDataRecord() As String

            ' Stays 0 when the address info holds no certificate data.
            Dim certSize As Integer = 0
            Dim data As String
            ' The certificate data is taken as hex text, two characters per byte, which is why the
            ' size below is half its length.
            Dim record As String = Me.SendConfiguration.AddressInfo.CertificationData

            If Me.SendConfiguration.AddressInfo.CertificationData Is Nothing = False Then
                ' The / operator divides as Double, and Convert.ToInt32 rounds to the nearest
                ' integer with ties going to even. So 10 characters give 5, and an odd length such
                ' as 7 gives 3.5, which rounds to 4.
                certSize = Convert.ToInt32((record.Length / 2))
            End If

            ' Writes the fixed first column "ProgramKey", then the key number, the byte count and
            ' the data converted by CDataUtility.ConvertHexDataToMimeData, separated by tabs. The
            ' & operator turns certSize into text.
            data = "ProgramKey" & vbTab _
                & Me.KeyNo & vbTab _
                & certSize & vbTab _
                & CDataUtility.ConvertHexDataToMimeData(record)

            Return data
        End Function

    End Class

End Namespace
