' Holds one program key as an XML-serializable record: its number and name, a refer-authority
' switch, two enable flags kept as text, five configuration objects, an edit-state flag and a
' licence reference. The constructor builds every sub-object before SetDefault resets them, and
' Copy and Equals walk the same members one after another. EditFlag alone drives the IsEntry,
' IsEdited, IsError and IsExist checks, while the WhatIs methods turn text held in the send and
' fax configurations into enum values. A shared column-name list and a matching list of property
' paths produce tab-separated header and record lines for export, and a separate pair of methods
' writes one certificate line per key.
Option Strict On

Imports System
Imports System.Text
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.Parameter

Namespace Address
    ''' <summary>
    ''' The serializer uses "ProgramKey" as the XML type name, so serialized data keeps that name
    ''' even if the class is renamed.
    ''' </summary>
    <XmlType("ProgramKey")> _
    Public Class CProgramKey

#Region "Member Data"
        ''' <summary>
        ''' Raw key number text; DispKeyNo derives the zero-padded form from it, and the export
        ''' lines write it unpadded.
        ''' </summary>
        Private myKeyNo As String
        Private myName As String
        ''' <summary>
        ''' Holds REFERAUTHORITY_ON or REFERAUTHORITY_OFF when set through IsEnableReferAuthority,
        ''' but the public ReferAuthority setter accepts any text.
        ''' </summary>
        Private myReferAuthority As String

        ''' <summary>
        ''' Both enable flags are strings so they serialize as text; SetDefault stores CStr(False),
        ''' and the IsEnable properties convert to and from Boolean.
        ''' </summary>
        Private myEnableScanSetting As String
        Private myEnableCommunicationSetting As String

        ''' <summary>
        ''' The five configuration objects are created in the constructor before SetDefault runs,
        ''' because SetDefault calls SetDefault on each of them and would fail on Nothing.
        ''' </summary>
        Private myJobCommonConfiguration As CJobCommonConfiguration
        Private myScanConfiguration As CScanConfiguration
        Private myPrintConfiguration As CPrintConfiguration
        Private mySendConfiguration As CSendConfiguration
        Private myFaxConfiguration As CFaxConfiguration

        ''' <summary>
        ''' Edit state of this key; IsEntry, IsEdited, IsError and IsExist read only this field.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag
        ''' <summary>
        ''' ReferLicence is created after SetDefault and is not touched by it, so a later SetDefault
        ''' call leaves the licence data as it was.
        ''' </summary>
        Private myReferLicence As CReferLicence
#End Region

#Region " Constant "
        ''' <summary>
        ''' Width used by DispKeyNo when left-padding a numeric key number with zeros.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3
        ''' <summary>
        ''' IsEnableReferAuthority compares ReferAuthority with this text, so any other value,
        ''' including a different casing, reads as disabled.
        ''' </summary>
        Public Const REFERAUTHORITY_ON As String = "On"
        Public Const REFERAUTHORITY_OFF As String = "Off"
#End Region

#Region " Class Property "
        Public Property KeyNo() As String
            Get
                Return myKeyNo
            End Get
            Set(ByVal value As String)
                myKeyNo = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>
        ''' Plain text accessor; use IsEnableReferAuthority to get or set it as a Boolean limited to
        ''' the two constants.
        ''' </summary>
        Public Property ReferAuthority() As String
            Get
                Return myReferAuthority
            End Get
            Set(ByVal value As String)
                myReferAuthority = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized text form of the scan enable flag; IsEnableScanSetting reads and writes the
        ''' same field as a Boolean.
        ''' </summary>
        Public Property EnableScanSetting() As String
            Get
                Return myEnableScanSetting
            End Get
            Set(ByVal value As String)
                myEnableScanSetting = value
            End Set
        End Property

        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal value As String)
                myEnableCommunicationSetting = value
            End Set
        End Property

        Public Property JobCommonConfiguration() As CJobCommonConfiguration
            Get
                Return myJobCommonConfiguration
            End Get
            Set(ByVal value As CJobCommonConfiguration)
                myJobCommonConfiguration = value
            End Set
        End Property

        Public Property ScanConfiguration() As CScanConfiguration
            Get
                Return myScanConfiguration
            End Get
            Set(ByVal value As CScanConfiguration)
                myScanConfiguration = value
            End Set
        End Property
        Public Property PrintConfiguration() As CPrintConfiguration
            Get
                Return myPrintConfiguration
            End Get
            Set(ByVal value As CPrintConfiguration)
                myPrintConfiguration = value
            End Set
        End Property

        Public Property SendConfiguration() As CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal value As CSendConfiguration)
                mySendConfiguration = value
            End Set
        End Property

        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal value As CFaxConfiguration)
                myFaxConfiguration = value
            End Set
        End Property

        ''' <summary>
        ''' Setting this directly changes what IsEntry, IsEdited, IsError and IsExist report,
        ''' because all four derive from it.
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal value As CReferLicence)
                myReferLicence = value
            End Set
        End Property
#End Region

#Region " Class Method "
        ''' <summary>
        ''' Builds a key with an empty number and name, NotRegistered state, default
        ''' sub-configurations, "False" enable flags, a new licence reference and refer authority
        ''' switched on.
        ''' </summary>
        Public Sub New()
            myKeyNo = ""
            myName = ""

            myEnableScanSetting = ""
            myEnableCommunicationSetting = ""

            ' These allocations must stay ahead of the SetDefault call below, which resets each of
            ' these objects in place.
            myJobCommonConfiguration = New CJobCommonConfiguration()
            myScanConfiguration = New CScanConfiguration()
            myPrintConfiguration = New CPrintConfiguration()
            mySendConfiguration = New CSendConfiguration()
            myFaxConfiguration = New CFaxConfiguration()

            myEditFlag = CEnumDefine.EEditFlag.NotRegistered

            ' False keeps the key number and edit flag just assigned; it still clears the name,
            ' sets both enable flags to "False" and resets the five configurations.
            SetDefault(False)

            myReferLicence = New CReferLicence()
            ' Refer authority starts on; SetDefault never changes it, so only this line and the
            ' setters decide its value.
            myReferAuthority = REFERAUTHORITY_ON
        End Sub

        ''' <summary>
        ''' Returns a new key whose members come from this one; each configuration and the licence
        ''' go through their own Copy method, so the result does not share those objects with the
        ''' original.
        ''' </summary>
        Public Function Copy() As CProgramKey
            ' The constructor runs first and builds default sub-objects, which the assignments
            ' below then overwrite.
            Dim copied As New CProgramKey()

            With copied
                .KeyNo = KeyNo
                .Name = Name
                .EditFlag = EditFlag

                .EnableScanSetting = EnableScanSetting
                .EnableCommunicationSetting = EnableCommunicationSetting

                ' Copying in this order has no effect between members, since each assignment only
                ' replaces the matching property of the new key.
                .JobCommonConfiguration = JobCommonConfiguration.Copy()
                .ScanConfiguration = ScanConfiguration.Copy()
                .PrintConfiguration = PrintConfiguration.Copy()
                .SendConfiguration = SendConfiguration.Copy()
                .FaxConfiguration = FaxConfiguration.Copy()

                .ReferLicence = ReferLicence.Copy()
                .ReferAuthority = ReferAuthority

            End With
            Return copied
        End Function

        ''' <summary>
        ''' Compares member by member and returns False at the first difference; key number, name
        ''' and refer authority compare exactly, while the two enable flags ignore case.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CProgramKey) As Boolean

            With objInfo
                If Not KeyNo.Equals(.KeyNo) Then Return False
                If Not Name.Equals(.Name) Then Return False

                ' Lower-casing both sides lets "False" and "false" count as equal, since these
                ' flags may come in as free text from serialization.
                If Not EnableScanSetting.ToLower().Equals(.EnableScanSetting.ToLower()) Then Return False
                If Not EnableCommunicationSetting.ToLower().Equals(.EnableCommunicationSetting.ToLower()) Then Return False

                ' Each configuration decides equality through its own Equals method, so the depth
                ' of this comparison depends on those classes.
                If Not JobCommonConfiguration.Equals(.JobCommonConfiguration) Then Return False
                If Not ScanConfiguration.Equals(.ScanConfiguration) Then Return False
                If Not PrintConfiguration.Equals(.PrintConfiguration) Then Return False
                If Not SendConfiguration.Equals(.SendConfiguration) Then Return False
                If Not FaxConfiguration.Equals(.FaxConfiguration) Then Return False

                If Not ReferLicence.Equals(.ReferLicence) Then Return False
                ' Unlike the enable flags this is case-sensitive, so "On" and "on" make the keys
                ' differ.
                If Not ReferAuthority.Equals(.ReferAuthority) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Resets the editable content to defaults; True also clears the key number and returns the
        ''' edit flag to NotRegistered, and False leaves both alone.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            If (_DoInit = True) Then
                myKeyNo = ""
                myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If
            ' Refer authority and the licence reference are not reset here, so they survive any
            ' SetDefault call.
            myName = ""

            ' CStr(False) gives "False", which CBool in the IsEnable properties reads back as
            ' False.
            myEnableScanSetting = CStr(False)
            myEnableCommunicationSetting = CStr(False)

            ' Relies on all five configuration objects existing; the constructor creates them
            ' before its own SetDefault call.
            myJobCommonConfiguration.SetDefault()
            myScanConfiguration.SetDefault()
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myPrintConfiguration.SetDefault()
        End Sub

        ''' <summary>
        ''' Display form of the key number, not serialized: numeric text is left-padded with zeros
        ''' to LENGTH_NUMBER, so "7" becomes "007" and "1234" stays "1234" because PadLeft never
        ''' shortens.
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property DispKeyNo() As String
            Get
                ' Non-numeric text, including the empty number of a new key, yields an empty
                ' display value.
                If IsNumeric(myKeyNo) Then
                    Return myKeyNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' Boolean view of EnableCommunicationSetting, left out of XML so only the text form is
        ''' serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableCommunicationSetting() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case, or numeric text; other text, such
                ' as an empty string, throws InvalidCastException.
                Return CBool(myEnableCommunicationSetting)
            End Get
            Set(ByVal value As Boolean)
                ' Stores CStr(value), so the text becomes exactly "True" or "False".
                myEnableCommunicationSetting = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of EnableScanSetting with the same conversion rules as
        ''' IsEnableCommunicationSetting.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableScanSetting() As Boolean
            Get
                Return CBool(myEnableScanSetting)
            End Get
            Set(ByVal value As Boolean)
                myEnableScanSetting = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' True when the key counts as present in the list: Registered, Appended or Modified.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return False

                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Registered
                    Return True

                ' A key marked Deleted no longer counts as an entry even though the record still
                ' exists.
                Case CEnumDefine.EEditFlag.Deleted
                    Return False
            End Select

            ' Reached for any other flag value, such as OnError or OnErrorDuplicate, which IsEntry
            ' treats as not present.
            Return False
        End Function


        ''' <summary>
        ''' True when the key has a pending change (Modified, Appended or Deleted); NotRegistered,
        ''' Registered and the error states report False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.NotRegistered, CEnumDefine.EEditFlag.Registered
                    Return False

                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    Return True
            End Select

            Return False
        End Function

        ''' <summary>
        ''' True only for the two error states, which IsEntry treats as absent.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select

            Return False
        End Function
        ''' <summary>
        ''' A key exists when it is a normal entry or is in an error state; NotRegistered and
        ''' Deleted report False.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return (IsEntry() Or IsError())
        End Function
        ''' <summary>
        ''' Boolean view of ReferAuthority, left out of XML; True stores REFERAUTHORITY_ON and False
        ''' stores REFERAUTHORITY_OFF.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableReferAuthority() As Boolean
            Get
                If (myReferAuthority = REFERAUTHORITY_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    myReferAuthority = REFERAUTHORITY_ON
                Else
                    myReferAuthority = REFERAUTHORITY_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Maps the send mode text from the send configuration to SendModeType; the match is on
        ''' exact listed spellings such as "Ftp" or "WebDav".
        ''' </summary>
        Public Function WhatIsMySendMode() As CEnumDefine.SendModeType
            Select Case mySendConfiguration.AddressInfo.SendMode
                Case "Email"
                    Return CEnumDefine.SendModeType.Email
                Case "Ftp"
                    Return CEnumDefine.SendModeType.Ftp
                Case "Smb"
                    Return CEnumDefine.SendModeType.Smb
                Case "Fax"
                    Return CEnumDefine.SendModeType.Fax
                Case "Box"
                    Return CEnumDefine.SendModeType.Box
                Case "Ifax"
                    Return CEnumDefine.SendModeType.Ifax
                Case "Abbr"
                    Return CEnumDefine.SendModeType.Abbr
                Case "GroupAbbr"
                    Return CEnumDefine.SendModeType.GroupAbbr
                Case "UniversalSend"
                    Return CEnumDefine.SendModeType.UniversalSend
                Case "None"
                    Return CEnumDefine.SendModeType.None
                ' An empty send mode means no destination has been set and maps to NotRegistered,
                ' which is distinct from the explicit "None".
                Case ""
                    Return CEnumDefine.SendModeType.NotRegistered
                Case "SipFax"
                    Return CEnumDefine.SendModeType.SipFax
                Case "IPAddressFax"
                    Return CEnumDefine.SendModeType.IPAddressFax
                Case "WebDav"
                    Return CEnumDefine.SendModeType.WebDav
            End Select
            ' Any text not listed above returns Nothing, which for an enum is its zero value.
            Return Nothing
        End Function

        ''' <summary>
        ''' Maps the send group text to SendGroupType; only "Scan" and "Fax" are recognised.
        ''' </summary>
        Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            Select Case mySendConfiguration.SendGroup
                Case "Scan"
                    Return CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    Return CEnumDefine.SendGroupType.Fax
                ' Every other value, including an empty group, is DoNotCare, so both
                ' IsSendGroupScan and IsSendGroupFax report False for it.
                Case Else
                    Return CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>
        ''' True only when WhatIsMySendGroup returns Scan.
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean
            If WhatIsMySendGroup() = CEnumDefine.SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' True only when WhatIsMySendGroup returns Fax.
        ''' </summary>
        Public Function IsSendGroupFax() As Boolean
            If WhatIsMySendGroup() = CEnumDefine.SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Maps the network fax model text to TargetModelType; only "Monochrome" and "Color" are
        ''' recognised.
        ''' </summary>
        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
            Select Case myFaxConfiguration.NetworkFaxMode.Model

                Case "Monochrome"
                    Return CEnumDefine.TargetModelType.Monochrome
                Case "Color"
                    Return CEnumDefine.TargetModelType.Color
            End Select
            ' Any other model text returns Nothing, the zero value of the enum.
            Return Nothing
        End Function

#End Region

#Region "Package Data Name List"
        ''' <summary>
        ''' Export column names shared by every instance; GetPackageHeader joins them with tabs to
        ''' make the header line.
        ''' </summary>
        Private Shared m_PackageDataName As New Collections.Specialized.StringCollection()
        ''' <summary>
        ''' Runs once, before the type is first used. Each name sits at the same position as its
        ''' property path in GetPackageDataRecord, so a column added or moved here must be added or
        ''' moved there at the same place to keep header and records aligned.
        ''' </summary>
        Shared Sub New()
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
        End Sub
#End Region

        ''' <summary>
        ''' Joins the column names with tabs and no trailing tab, for example
        ''' "ProgramKeyNo&lt;Tab&gt;Name&lt;Tab&gt;...&lt;Tab&gt;EmailInfoAttachmentFileSetting".
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim sb As New StringBuilder
            Dim i As Integer
            ' Stops one short of the end so that every name except the last gets a tab after it.
            For i = 0 To m_PackageDataName.Count - 2
                sb.Append(m_PackageDataName(i) + ControlChars.Tab)
            Next
            ' The last name is appended on its own with no tab; the shared constructor always
            ' fills the list, so Count - 1 is a valid index.
            sb.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' Builds one tab-separated data line for this key, one field per path, in the same column
        ''' order as GetPackageHeader.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            ' Dotted property paths read starting from this object; their order must match the
            ' shared column-name list entry for entry.
            Dim PayloadDataPaths() As String _
                = New String() {"KeyNo", "Name", _
                                "SendConfiguration.SendGroup", "SendConfiguration.AddressInfo.SendMode", "ReferLicence.UseReferLicence", "ReferLicence.ReferPossibleLevel", "ReferLicence.ReferGroupNo", _
                                "SendConfiguration.AddressInfo.EmailMode.ToInfo", _
                                "SendConfiguration.AddressInfo.FtpServerMode.User", "SendConfiguration.AddressInfo.FtpServerMode.Password", "SendConfiguration.AddressInfo.FtpServerMode.Folder", "SendConfiguration.AddressInfo.FtpServerMode.Address", "SendConfiguration.AddressInfo.FtpServerMode.PortNo", "SendConfiguration.AddressInfo.FtpServerMode.Proxy", _
                                "SendConfiguration.AddressInfo.FtpServerMode.Anonymous", "SendConfiguration.AddressInfo.FtpServerMode.Passive", _
                                "SendConfiguration.AddressInfo.SmbMode.Host", "SendConfiguration.AddressInfo.SmbMode.User", "SendConfiguration.AddressInfo.SmbMode.Password", "SendConfiguration.AddressInfo.SmbMode.Folder", _
                                "SendConfiguration.AddressInfo.BoxMode.Name", "SendConfiguration.AddressInfo.BoxMode.BoxID", _
                                "SendConfiguration.AddressInfo.FaxMode.PhoneNumber", _
                                "SendConfiguration.AddressInfo.IfaxMode.ToInfo", _
                                "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber", _
                                "SendConfiguration.AddressInfo.IPAddressFaxMode.Host", _
                                "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo", _
                                "SendConfiguration.AddressInfo.AbbrNo", "SendConfiguration.AddressInfo.GroupAbbrNo", _
                                "SendConfiguration.AddressInfo.SmimeData", _
                                "FaxConfiguration.FaxCommonMode.FaxCapability", "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo", "FaxConfiguration.FaxCommonMode.CommLine.CommLine", "FaxConfiguration.FaxCommonMode.Overseas", "FaxConfiguration.FaxCommonMode.Ecm", "FaxConfiguration.FaxCommonMode.V34Modem", "FaxConfiguration.FaxCommonMode.Check", _
                                "FaxConfiguration.NetworkFaxMode.Model", _
                                "FaxConfiguration.IfaxMode.Capability.IfaxCapability", _
                                "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600", _
                                "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1", "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2", "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3", _
                                "FaxConfiguration.IfaxMode.Capability.Compression.Mh", "FaxConfiguration.IfaxMode.Capability.Compression.Mr", "FaxConfiguration.IfaxMode.Capability.Compression.Mmr", _
                                "EnableScanSetting", "EnableCommunicationSetting", _
                                "JobCommonConfiguration.JobInfo.JobName", _
                                "JobCommonConfiguration.ColorInfo.AutoInfo", "JobCommonConfiguration.ColorInfo.Mode", "JobCommonConfiguration.ImageAdjust.AutoExpo", "JobCommonConfiguration.ImageAdjust.Brightness", "JobCommonConfiguration.ImageAdjust.Density", "JobCommonConfiguration.ImageAdjust.MonochromeDensity", "JobCommonConfiguration.ImageAdjust.BackGroundDensity", _
                                "ScanConfiguration.DuplexMode", "ScanConfiguration.CoverAndDuplex", "ScanConfiguration.DividedReading", "ScanConfiguration.Thick", "ScanConfiguration.NoImageAreaErase", "ScanConfiguration.FullRangeImage", "ScanConfiguration.DoneStamp", "ScanConfiguration.OriginalOrientation.Direction", "ScanConfiguration.OriginalImage.Type", "ScanConfiguration.OriginalSize.AutoInfo", "ScanConfiguration.OriginalSize.SizeCode", _
                                "ScanConfiguration.OriginalSize.Dimension.X", "ScanConfiguration.OriginalSize.Dimension.Y", _
                                "ScanConfiguration.OriginalSize.FeedDirection", _
                                    "ScanConfiguration.SpecialOriginModeType", _
                                "ScanConfiguration.Resolution.Type", "ScanConfiguration.FileFormat", "ScanConfiguration.PdfMergeType", "ScanConfiguration.OutputPageMode", "ScanConfiguration.Zoom.AutoInfo", _
                                "ScanConfiguration.Zoom.XYZoom.X", "ScanConfiguration.Zoom.XYZoom.Y", _
                                "ScanConfiguration.OriginalErase.FrameErase", "ScanConfiguration.OriginalErase.Center", "ScanConfiguration.OriginalErase.Top", "ScanConfiguration.OriginalErase.Bottom", "ScanConfiguration.OriginalErase.Right", "ScanConfiguration.OriginalErase.Left", "ScanConfiguration.Bind.AutoInfo", "ScanConfiguration.Bind.Direction", "ScanConfiguration.BookCopy.Enable", "ScanConfiguration.BookCopy.BookCopyType", "ScanConfiguration.BookCopy.Bind", _
                                "PrintConfiguration.TextPrintInfo.Stamp.Enable", "PrintConfiguration.TextPrintInfo.Stamp.Only1stPage", "PrintConfiguration.TextPrintInfo.Stamp.TypeSelect", "PrintConfiguration.TextPrintInfo.Stamp.Type", "PrintConfiguration.TextPrintInfo.Stamp.DownloadFileID", "PrintConfiguration.TextPrintInfo.Stamp.Position", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Enable", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Direction", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Value", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Enable", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Direction", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Value", "PrintConfiguration.TextPrintInfo.Stamp.CharacterSize", "PrintConfiguration.TextPrintInfo.Stamp.Color", _
                                "PrintConfiguration.TextPrintInfo.DateStamp.Enable", "PrintConfiguration.TextPrintInfo.DateStamp.Only1stPage", "PrintConfiguration.TextPrintInfo.DateStamp.DateType", "PrintConfiguration.TextPrintInfo.DateStamp.TimeType", "PrintConfiguration.TextPrintInfo.DateStamp.CharacterPoint", "PrintConfiguration.TextPrintInfo.DateStamp.Position", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Enable", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Direction", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Value", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Enable", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Direction", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Value", "PrintConfiguration.TextPrintInfo.DateStamp.Color", _
                                "PrintConfiguration.TextPrintInfo.PageStamp.Enable", "PrintConfiguration.TextPrintInfo.PageStamp.Type", "PrintConfiguration.TextPrintInfo.PageStamp.StartPage", "PrintConfiguration.TextPrintInfo.PageStamp.StartChapter", "PrintConfiguration.TextPrintInfo.PageStamp.Position", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Enable", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Direction", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Value", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Enable", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Direction", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Value", "PrintConfiguration.TextPrintInfo.PageStamp.Color", "PrintConfiguration.TextPrintInfo.PageStamp.CharacterPoint", _
                                "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable", "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID", _
                                "SendConfiguration.NotificationMode.Notification", _
                                "SendConfiguration.NotificationMode.EmailMode.ToInfo", _
                                "SendConfiguration.EmailInfo.SubjectNo", "SendConfiguration.EmailInfo.ContentsNo" _
                                , "FaxConfiguration.FaxSendMode.FCode" _
                                , "FaxConfiguration.FaxSendMode.TxSUB" _
                                , "FaxConfiguration.FaxSendMode.PasswordSend" _
                                , "FaxConfiguration.FaxSendMode.TxPWD" _
                                , "FaxConfiguration.FaxSendMode.Timer.Enable" _
                                , "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour" _
                                , "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute" _
                                , "SendConfiguration.AddressInfo.WebDavMode.User", "SendConfiguration.AddressInfo.WebDavMode.Password", "SendConfiguration.AddressInfo.WebDavMode.Folder", "SendConfiguration.AddressInfo.WebDavMode.Address", "SendConfiguration.AddressInfo.WebDavMode.PortNo", "SendConfiguration.AddressInfo.WebDavMode.Proxy", "SendConfiguration.AddressInfo.WebDavMode.Ssl", _
                                "FaxConfiguration.IfaxMode.Capability.Compression.JpegColor", "FaxConfiguration.IfaxMode.Capability.Compression.JpegGray", _
                                "JobCommonConfiguration.ImageAdjust.GroundAdjustmentMode" _
                                , "ScanConfiguration.PageUnit" _
                                , "PrintConfiguration.TextPrintInfo.DateStamp.CharacterType" _
                                , "PrintConfiguration.TextPrintInfo.PageStamp.CharacterType" _
                                , "ScanConfiguration.SearchablePdf.Enable" _
                                , "ScanConfiguration.SearchablePdf.SelectLanguage" _
                                , "ScanConfiguration.SearchablePdf.DirectionCorrectionSetting" _
                                , "ScanConfiguration.OutlinePdf" _
                                , "SendConfiguration.EmailInfo.AttachmentFileSetting" _
                                }

            Dim sb As New StringBuilder
            Dim i As Integer
            Dim PayloadDataPath As String
            ' Each path is resolved through CDataUtility.GetValueByPath with this key as the root,
            ' and the result is appended as one field.
            For i = 0 To PayloadDataPaths.Length - 1
                PayloadDataPath = PayloadDataPaths(i)
                sb.Append(CDataUtility.GetValueByPath(Me, PayloadDataPath))
                ' A tab goes between fields but not after the last, matching the header format.
                If i <> PayloadDataPaths.Length - 1 Then
                    sb.Append(ControlChars.Tab)
                End If
            Next
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' Header line for the certificate export: four tab-separated columns in the order
        ''' GetSmimePackageDataRecord writes them.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader() As String
            Return "AddressType" + ControlChars.Tab _
                + "AddressNo" + ControlChars.Tab _
                + "CertSize" + ControlChars.Tab _
                + "CertData"
        End Function

        ''' <summary>
        ''' Writes one certificate line: the literal address type "ProgramKey", the raw key number,
        ''' the certificate size and the data converted by CDataUtility.ConvertHexDataToMimeData.
        ''' </summary>
        Public Function GetSmimePackageDataRecord() As String
            Dim CertData As String = SendConfiguration.AddressInfo.CertificationData
            Dim CertSize As Integer = 0
            ' With no certificate data the size stays 0, and the data is still passed to the
            ' conversion as Nothing.
            If (SendConfiguration.AddressInfo.CertificationData IsNot Nothing) Then
                ' The data is hex text with two characters per byte, so "0A1B" gives 2.
                ' Convert.ToInt32 rounds a half to even, so a length of 5 gives 2 and a length of
                ' 7 gives 4.
                CertSize = Convert.ToInt32(CertData.Length / 2)
            End If
            ' Uses KeyNo unpadded, not DispKeyNo, so the number appears exactly as stored.
            Return "ProgramKey" + ControlChars.Tab + KeyNo + ControlChars.Tab + CStr(CertSize) + ControlChars.Tab + CDataUtility.ConvertHexDataToMimeData(CertData)
        End Function
    End Class
End Namespace
