' Holds one program key record: a key number, a name, two enable flags stored as text, five nested
' configuration objects for job, scan, print, send and fax settings, a licence-reference object
' and an edit state. Construction fills in defaults, Copy builds a deep copy by calling Copy on
' each nested object, and Equals compares the record field by field. Typed helper properties and
' functions turn the stored strings into Boolean or enum values for callers. The FileIO region
' turns the record into tab-separated text: a shared list of column names forms the header, and a
' parallel list of property paths produces the matching data row. A separate header and row carry
' the certificate data.
Imports DRADEVIO.bt.psa.v4.DataObjectUtility

Namespace Address
''' <summary>
''' The XmlType name makes the serializer use the element name ProgramKey. Properties marked
''' XmlIgnore below are computed views over the same fields, so they are kept out of the XML and
''' each value is written once.
''' </summary>
<System.Xml.Serialization.XmlType("ProgramKey")> _
Public Class CProgramKey

    ''' <summary>
    ''' Key number as text, empty by default. DispKeyNo pads it only when it parses as a number.
    ''' </summary>
    Private myKeyNo As String = ""
    Public Property KeyNo() As String
        Get
            Return myKeyNo
        End Get
        Set(ByVal Value As String)
            myKeyNo = Value
        End Set
    End Property

    Private myName As String = ""
    ''' <summary>
    ''' Free-text name, empty by default and reset to empty by SetDefault.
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
    ''' This field has no initializer. The constructor sets it to REFERAUTHORITY_ON, and SetDefault
    ''' never touches it, so a reset keeps the reference-authority choice.
    ''' </summary>
    Private myReferAuthority As String
    Public Property ReferAuthority() As String
        Get
            Return myReferAuthority
        End Get
        Set(ByVal Value As String)
            myReferAuthority = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as text so it serializes as a string. IsEnableScanSetting reads and writes the same
    ''' field as a Boolean, which VB converts to and from the text "True" or "False".
    ''' </summary>
    Private myEnableScanSetting As String = ""
    Public Property EnableScanSetting() As String
        Get
            Return myEnableScanSetting
        End Get
        Set(ByVal Value As String)
            myEnableScanSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' Same text-backed pattern as EnableScanSetting. IsEnableCommunicationSetting is its Boolean
    ''' view.
    ''' </summary>
    Private myEnableCommunicationSetting As String = ""
    Public Property EnableCommunicationSetting() As String
        Get
            Return myEnableCommunicationSetting
        End Get
        Set(ByVal Value As String)
            myEnableCommunicationSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' Created at declaration so that SetDefault, called from the constructor, can reset it in
    ''' place without meeting Nothing. The same holds for the other four configuration fields below.
    ''' </summary>
    Private myJobCommonConfiguration As Parameter.CJobCommonConfiguration = New Parameter.CJobCommonConfiguration
    Public Property JobCommonConfiguration() As Parameter.CJobCommonConfiguration
        Get
            Return myJobCommonConfiguration
        End Get
        Set(ByVal Value As Parameter.CJobCommonConfiguration)
            myJobCommonConfiguration = Value
        End Set
    End Property

    Private myScanConfiguration As Parameter.CScanConfiguration = New Parameter.CScanConfiguration
    Public Property ScanConfiguration() As Parameter.CScanConfiguration
        Get
            Return myScanConfiguration
        End Get
        Set(ByVal Value As Parameter.CScanConfiguration)
            myScanConfiguration = Value
        End Set
    End Property

    Private myPrintConfiguration As Parameter.CPrintConfiguration = New Parameter.CPrintConfiguration
    Public Property PrintConfiguration() As Parameter.CPrintConfiguration
        Get
            Return myPrintConfiguration
        End Get
        Set(ByVal Value As Parameter.CPrintConfiguration)
            myPrintConfiguration = Value
        End Set
    End Property

    ''' <summary>
    ''' Also supplies the send mode and group text read by WhatIsMySendMode and WhatIsMySendGroup,
    ''' and the certificate data used in the S/MIME row.
    ''' </summary>
    Private mySendConfiguration As Parameter.CSendConfiguration = New Parameter.CSendConfiguration
    Public Property SendConfiguration() As Parameter.CSendConfiguration
        Get
            Return mySendConfiguration
        End Get
        Set(ByVal Value As Parameter.CSendConfiguration)
            mySendConfiguration = Value
        End Set
    End Property

    ''' <summary>
    ''' Its NetworkFaxMode.Model text drives WhatIsMyTargetModel.
    ''' </summary>
    Private myFaxConfiguration As Parameter.CFaxConfiguration = New Parameter.CFaxConfiguration
    Public Property FaxConfiguration() As Parameter.CFaxConfiguration
        Get
            Return myFaxConfiguration
        End Get
        Set(ByVal Value As Parameter.CFaxConfiguration)
            myFaxConfiguration = Value
        End Set
    End Property

    ''' <summary>
    ''' Tracks where the record stands in an edit cycle, starting as NotRegistered. IsEntry,
    ''' IsEdited, IsError and IsExist classify it.
    ''' </summary>
    Private myEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
    Public Property EditFlag() As Common.CEnumDefine.EEditFlag
        Get
            Return myEditFlag
        End Get
        Set(ByVal Value As Common.CEnumDefine.EEditFlag)
            myEditFlag = Value
        End Set
    End Property

    ''' <summary>
    ''' Left as Nothing until the constructor creates it. SetDefault neither recreates nor resets
    ''' it.
    ''' </summary>
    Private myReferLicence As Parameter.CReferLicence
    Public Property ReferLicence() As Parameter.CReferLicence
        Get
            Return myReferLicence
        End Get
        Set(ByVal Value As Parameter.CReferLicence)
            myReferLicence = Value
        End Set
    End Property

    ''' <summary>
    ''' Minimum width used by DispKeyNo. Shorter numeric key numbers are left-padded with zeros to
    ''' this length.
    ''' </summary>
    Public Const LENGTH_NUMBER As Integer = 3

    ''' <summary>
    ''' The only text IsEnableReferAuthority reads as enabled. Its setter writes either this value
    ''' or REFERAUTHORITY_OFF.
    ''' </summary>
    Public Const REFERAUTHORITY_ON As String = "On"
    Public Const REFERAUTHORITY_OFF As String = "Off"

    ''' <summary>
    ''' Field initializers have already run when this body starts. SetDefault(False) therefore
    ''' resets nested configurations that already exist, and leaves KeyNo and EditFlag at their
    ''' initial values. Reference authority then starts as On, with a fresh licence-reference
    ''' object.
    ''' </summary>
    Public Sub New()

        SetDefault(False)

        myReferLicence = New Parameter.CReferLicence()
        myReferAuthority = REFERAUTHORITY_ON
    End Sub

    ''' <summary>
    ''' Produces an independent copy. Strings and the EditFlag value are assigned directly, while
    ''' each nested configuration and the licence reference are duplicated through their own Copy,
    ''' so later edits to the copy do not reach this instance. The new object first runs its own
    ''' constructor defaults, and all of them are overwritten here.
    ''' </summary>
    Public Function Copy() As CProgramKey
        Dim _ProgramKey As New CProgramKey
        With _ProgramKey
            .KeyNo = KeyNo
            .Name = Name
            .EditFlag = EditFlag
            .EnableScanSetting = EnableScanSetting
            .EnableCommunicationSetting = EnableCommunicationSetting
            .JobCommonConfiguration = JobCommonConfiguration.Copy
            .ScanConfiguration = ScanConfiguration.Copy
            .PrintConfiguration = PrintConfiguration.Copy
            .SendConfiguration = SendConfiguration.Copy
            .FaxConfiguration = FaxConfiguration.Copy
            .ReferLicence = ReferLicence.Copy()
            .ReferAuthority = ReferAuthority
        End With
        Return _ProgramKey
    End Function

    ''' <summary>
    ''' An overload taking CProgramKey rather than Object, which returns False at the first
    ''' differing field. Strings compare with String.Equals, which is case-sensitive, except the two
    ''' enable flags, which are lower-cased first. EditFlag is not compared, so a copy whose edit
    ''' state differs still counts as equal.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CProgramKey) As Boolean
        With objInfo
            ' KeyNo is compared exactly, so key numbers "7" and "007" differ even though DispKeyNo
            ' shows both as "007".
            If KeyNo.Equals(.KeyNo) = False Then
                Return False
            End If
            If Name.Equals(.Name) = False Then
                Return False
            End If
            ' Lower-casing both sides lets Boolean text such as "True" match the same setting
            ' spelled "true".
            If EnableScanSetting.ToLower.Equals(.EnableScanSetting.ToLower) = False Then
                Return False
            End If
            If EnableCommunicationSetting.ToLower.Equals(.EnableCommunicationSetting.ToLower) = False Then
                Return False
            End If
            ' Nested comparisons delegate to each configuration's own Equals, so those classes
            ' decide what counts as equal for their contents.
            If JobCommonConfiguration.Equals(.JobCommonConfiguration) = False Then
                Return False
            End If
            If ScanConfiguration.Equals(.ScanConfiguration) = False Then
                Return False
            End If
            If PrintConfiguration.Equals(.PrintConfiguration) = False Then
                Return False
            End If
            If SendConfiguration.Equals(.SendConfiguration) = False Then
                Return False
            End If
            If FaxConfiguration.Equals(.FaxConfiguration) = False Then
                Return False
            End If
            ' ReferLicence and ReferAuthority are compared last. The constructor sets both, so a
            ' freshly built object has a value on each side.
            If ReferLicence.Equals(.ReferLicence) = False Then
                Return False
            End If
            If ReferAuthority.Equals(.ReferAuthority) = False Then
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' _DoInit True also clears KeyNo and EditFlag, giving a blank unregistered record. False keeps
    ''' identity and edit state and resets only the content. Nested configurations are reset in
    ''' place through their own SetDefault, so any other holder of the same object sees the reset
    ''' too. ReferAuthority and ReferLicence are left as they are.
    ''' </summary>
    Public Sub SetDefault(ByVal _DoInit As Boolean)
        ' Only this explicit reset path clears the record's identity and edit state.
        If _DoInit Then
            myKeyNo = ""
            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        End If
        myName = ""
        ' Assigning False to the string field stores its text form, the same form that
        ' IsEnableScanSetting writes.
        myEnableScanSetting = False
        myEnableCommunicationSetting = False
        myJobCommonConfiguration.SetDefault()
        myScanConfiguration.SetDefault()
        mySendConfiguration.SetDefault()
        myFaxConfiguration.SetDefault()
        myPrintConfiguration.SetDefault()
    End Sub

    ''' <summary>
    ''' Display form of the key number. "7" becomes "007", and "1234" stays "1234" because PadLeft
    ''' never truncates. Any value IsNumeric rejects, including the empty string, shows as an empty
    ''' string.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property DispKeyNo() As String
        Get
            If IsNumeric(myKeyNo) Then
                ' PadLeft with '0' adds zeros on the left up to LENGTH_NUMBER characters, so "42"
                ' becomes "042".
                Return myKeyNo.PadLeft(CProgramKey.LENGTH_NUMBER, "0"c)
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Boolean view of the stored text. Reading converts the string, so it relies on the field
    ''' holding text VB can convert to Boolean, as SetDefault and this setter provide. Writing
    ''' stores "True" or "False".
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnableCommunicationSetting() As Boolean
        Get
            Return myEnableCommunicationSetting
        End Get
        Set(ByVal value As Boolean)
            myEnableCommunicationSetting = value
        End Set
    End Property

    ''' <summary>
    ''' Boolean view over myEnableScanSetting, with the same conversion rules as
    ''' IsEnableCommunicationSetting.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnableScanSetting() As Boolean
        Get
            Return myEnableScanSetting
        End Get
        Set(ByVal value As Boolean)
            myEnableScanSetting = value
        End Set
    End Property

    ''' <summary>
    ''' True for records that are stored or about to be: Registered, Appended or Modified. Deleted,
    ''' NotRegistered and the error states give False.
    ''' </summary>
    Public Function IsEntry() As Boolean
        Select Case myEditFlag
            Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Registered
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' True for records with pending changes: Appended, Modified or Deleted. Registered counts as
    ''' an entry but not as edited, and Deleted counts as edited but not as an entry.
    ''' </summary>
    Public Function IsEdited() As Boolean
        Select Case myEditFlag
            Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Deleted
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' True only for the two error states, OnError and OnErrorDuplicate.
    ''' </summary>
    Public Function IsError() As Boolean
        Select Case myEditFlag
            Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' A record exists if it is an entry or in error. For example, Deleted gives False and
    ''' OnErrorDuplicate gives True. Or evaluates both calls, which has no side effect because each
    ''' only reads EditFlag.
    ''' </summary>
    Public Function IsExist() As Boolean
        Return IsEntry() Or IsError()
    End Function

    ''' <summary>
    ''' Reads REFERAUTHORITY_ON as True and every other value, including Off and Nothing, as False.
    ''' The setter only ever writes On or Off.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnableReferAuthority() As Boolean
        Get
            If myReferAuthority = REFERAUTHORITY_ON Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal value As Boolean)
            If value Then
                myReferAuthority = REFERAUTHORITY_ON
            Else
                myReferAuthority = REFERAUTHORITY_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps the send mode text of the address info to the enum by matching each known spelling in
    ''' turn.
    ''' </summary>
    Public Function WhatIsMySendMode() As Common.CEnumDefine.SendModeType
        Select Case mySendConfiguration.AddressInfo.SendMode
            Case "Email"
                Return Common.CEnumDefine.SendModeType.Email
            Case "Ftp"
                Return Common.CEnumDefine.SendModeType.Ftp
            Case "Smb"
                Return Common.CEnumDefine.SendModeType.Smb
            Case "Fax"
                Return Common.CEnumDefine.SendModeType.Fax
            Case "Box"
                Return Common.CEnumDefine.SendModeType.Box
            Case "Ifax"
                Return Common.CEnumDefine.SendModeType.Ifax
            Case "Abbr"
                Return Common.CEnumDefine.SendModeType.Abbr
            Case "GroupAbbr"
                Return Common.CEnumDefine.SendModeType.GroupAbbr
            Case "UniversalSend"
                Return Common.CEnumDefine.SendModeType.UniversalSend
            Case "None"
                Return Common.CEnumDefine.SendModeType.None
            ' An empty send mode means none has been chosen. It maps to NotRegistered, which is
            ' distinct from the explicit "None".
            Case ""
                Return Common.CEnumDefine.SendModeType.NotRegistered
            Case "SipFax"
                Return Common.CEnumDefine.SendModeType.SipFax
            Case "IPAddressFax"
                Return Common.CEnumDefine.SendModeType.IPAddressFax
            Case "WebDav"
                Return Common.CEnumDefine.SendModeType.WebDav
            ' Unrecognised text yields the enum's default value, the member whose underlying value
            ' is zero, and raises no error.
            Case Else
                Dim _Default As Common.CEnumDefine.SendModeType = Nothing
                Return _Default
        End Select
    End Function

    ''' <summary>
    ''' Only "Scan" and "Fax" are recognised. Every other value, including empty, falls out of the
    ''' Select and returns DoNotCare.
    ''' </summary>
    Public Function WhatIsMySendGroup() As Common.CEnumDefine.SendGroupType
        Select Case mySendConfiguration.SendGroup
            Case "Scan"
                Return Common.CEnumDefine.SendGroupType.Scan
            Case "Fax"
                Return Common.CEnumDefine.SendGroupType.Fax
        End Select
        Return Common.CEnumDefine.SendGroupType.DoNotCare
    End Function

    ''' <summary>
    ''' Lets callers test the group without handling the enum. Both group helpers go through
    ''' WhatIsMySendGroup, so the mapping lives in one place.
    ''' </summary>
    Public Function IsSendGroupScan() As Boolean
        If WhatIsMySendGroup() = Common.CEnumDefine.SendGroupType.Scan Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Same pattern for the Fax group. A DoNotCare result makes both helpers return False.
    ''' </summary>
    Public Function IsSendGroupFax() As Boolean
        If WhatIsMySendGroup() = Common.CEnumDefine.SendGroupType.Fax Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Maps the network fax model text to the enum. Values other than "Monochrome" or "Color"
    ''' return the enum's default (zero) value.
    ''' </summary>
    Public Function WhatIsMyTargetModel() As Common.CEnumDefine.TargetModelType
        Select Case myFaxConfiguration.NetworkFaxMode.Model
            Case "Monochrome"
                Return Common.CEnumDefine.TargetModelType.Monochrome
            Case "Color"
                Return Common.CEnumDefine.TargetModelType.Color
            Case Else
                Dim _Default As Common.CEnumDefine.TargetModelType = Nothing
                Return _Default
        End Select
    End Function

#Region "FileIO"
    ''' <summary>
    ''' Column names for the package header, in output order. The entry at each position must
    ''' describe the path at the same position in GetPackageDataRecord, so adding or moving a column
    ''' means changing both lists together.
    ''' </summary>
    Private Shared m_PackageDataName As Collections.Specialized.StringCollection
    ''' <summary>
    ''' Runs once before the first use of any shared member, so GetPackageHeader always sees the
    ''' full list.
    ''' </summary>
    Shared Sub New()
        m_PackageDataName = New Collections.Specialized.StringCollection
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
        m_PackageDataName.Add("OfficeOpenXml_ OutputType")
        m_PackageDataName.Add("SignatureSetting_Signature")
        m_PackageDataName.Add("SignatureSetting_EncryptionLevel")
    End Sub
    ''' <summary>
    ''' Joins the column names with tabs and no trailing tab: names A, B and C give
    ''' "A&lt;tab&gt;B&lt;tab&gt;C". The last name is appended separately, which relies on the list
    ''' never being empty, as the shared constructor ensures.
    ''' </summary>
    Public Shared Function GetPackageHeader() As String
        Dim _Header As New System.Text.StringBuilder
        ' Runs to Count - 2 so that every name but the last is followed by a tab.
        For i As Integer = 0 To m_PackageDataName.Count - 2
            _Header.Append(m_PackageDataName(i) & ControlChars.Tab)
        Next
        _Header.Append(m_PackageDataName(m_PackageDataName.Count - 1))
        Return _Header.ToString
    End Function
    ''' <summary>
    ''' Builds one data row for this record, in the same column order as GetPackageHeader.
    ''' </summary>
    Public Function GetPackageDataRecord() As String
        Dim _Result As New System.Text.StringBuilder
        ' Dotted paths from this object down to each exported value, held as strings and resolved
        ' by name at run time. The compiler cannot check them, so a renamed property must be
        ' updated here by hand. Their order must stay aligned with m_PackageDataName.
        Dim _Paths As String() = New String() {"KeyNo", "Name", "SendConfiguration.SendGroup", "SendConfiguration.AddressInfo.SendMode", _
                                                  "ReferLicence.UseReferLicence", "ReferLicence.ReferPossibleLevel", "ReferLicence.ReferGroupNo", _
                                                  "SendConfiguration.AddressInfo.EmailMode.ToInfo", "SendConfiguration.AddressInfo.FtpServerMode.User", _
                                                  "SendConfiguration.AddressInfo.FtpServerMode.Password", "SendConfiguration.AddressInfo.FtpServerMode.Folder", _
                                                  "SendConfiguration.AddressInfo.FtpServerMode.Address", "SendConfiguration.AddressInfo.FtpServerMode.PortNo", _
                                                  "SendConfiguration.AddressInfo.FtpServerMode.Proxy", "SendConfiguration.AddressInfo.FtpServerMode.Anonymous", _
                                                  "SendConfiguration.AddressInfo.FtpServerMode.Passive", "SendConfiguration.AddressInfo.SmbMode.Host", _
                                                  "SendConfiguration.AddressInfo.SmbMode.User", "SendConfiguration.AddressInfo.SmbMode.Password", _
                                                  "SendConfiguration.AddressInfo.SmbMode.Folder", "SendConfiguration.AddressInfo.BoxMode.Name", _
                                                  "SendConfiguration.AddressInfo.BoxMode.BoxID", "SendConfiguration.AddressInfo.FaxMode.PhoneNumber", _
                                                  "SendConfiguration.AddressInfo.IfaxMode.ToInfo", "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber", _
                                                  "SendConfiguration.AddressInfo.IPAddressFaxMode.Host", "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo", _
                                                  "SendConfiguration.AddressInfo.AbbrNo", "SendConfiguration.AddressInfo.GroupAbbrNo", _
                                                  "SendConfiguration.AddressInfo.SmimeData", "FaxConfiguration.FaxCommonMode.FaxCapability", _
                                                  "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo", "FaxConfiguration.FaxCommonMode.CommLine.CommLine", _
                                                  "FaxConfiguration.FaxCommonMode.Overseas", "FaxConfiguration.FaxCommonMode.Ecm", _
                                                  "FaxConfiguration.FaxCommonMode.V34Modem", "FaxConfiguration.FaxCommonMode.Check", _
                                                  "FaxConfiguration.NetworkFaxMode.Model", "FaxConfiguration.IfaxMode.Capability.IfaxCapability", _
                                                  "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200", _
                                                  "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600", _
                                                  "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1", "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2", _
                                                  "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3", "FaxConfiguration.IfaxMode.Capability.Compression.Mh", _
                                                  "FaxConfiguration.IfaxMode.Capability.Compression.Mr", "FaxConfiguration.IfaxMode.Capability.Compression.Mmr", _
                                                  "EnableScanSetting", "EnableCommunicationSetting", "JobCommonConfiguration.JobInfo.JobName", _
                                                  "JobCommonConfiguration.ColorInfo.AutoInfo", "JobCommonConfiguration.ColorInfo.Mode", "JobCommonConfiguration.ImageAdjust.AutoExpo", _
                                                  "JobCommonConfiguration.ImageAdjust.Brightness", "JobCommonConfiguration.ImageAdjust.Density", "JobCommonConfiguration.ImageAdjust.MonochromeDensity", _
                                                  "JobCommonConfiguration.ImageAdjust.BackGroundDensity", "ScanConfiguration.DuplexMode", "ScanConfiguration.CoverAndDuplex", _
                                                  "ScanConfiguration.DividedReading", "ScanConfiguration.Thick", "ScanConfiguration.NoImageAreaErase", _
                                                  "ScanConfiguration.FullRangeImage", "ScanConfiguration.DoneStamp", "ScanConfiguration.OriginalOrientation.Direction", _
                                                  "ScanConfiguration.OriginalImage.Type", "ScanConfiguration.OriginalSize.AutoInfo", "ScanConfiguration.OriginalSize.SizeCode", _
                                                  "ScanConfiguration.OriginalSize.Dimension.X", "ScanConfiguration.OriginalSize.Dimension.Y", "ScanConfiguration.OriginalSize.FeedDirection", _
                                                  "ScanConfiguration.SpecialOriginModeType", "ScanConfiguration.Resolution.Type", "ScanConfiguration.FileFormat", _
                                                  "ScanConfiguration.PdfMergeType", "ScanConfiguration.OutputPageMode", "ScanConfiguration.Zoom.AutoInfo", _
                                                  "ScanConfiguration.Zoom.XYZoom.X", "ScanConfiguration.Zoom.XYZoom.Y", "ScanConfiguration.OriginalErase.FrameErase", _
                                                  "ScanConfiguration.OriginalErase.Center", "ScanConfiguration.OriginalErase.Top", "ScanConfiguration.OriginalErase.Bottom", _
                                                  "ScanConfiguration.OriginalErase.Right", "ScanConfiguration.OriginalErase.Left", "ScanConfiguration.Bind.AutoInfo", _
                                                  "ScanConfiguration.Bind.Direction", "ScanConfiguration.BookCopy.Enable", "ScanConfiguration.BookCopy.BookCopyType", _
                                                  "ScanConfiguration.BookCopy.Bind", "PrintConfiguration.TextPrintInfo.Stamp.Enable", "PrintConfiguration.TextPrintInfo.Stamp.Only1stPage", _
                                                  "PrintConfiguration.TextPrintInfo.Stamp.TypeSelect", "PrintConfiguration.TextPrintInfo.Stamp.Type", "PrintConfiguration.TextPrintInfo.Stamp.DownloadFileID", _
                                                  "PrintConfiguration.TextPrintInfo.Stamp.Position", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Enable", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Direction", _
                                                  "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Value", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Enable", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Direction", _
                                                  "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Value", "PrintConfiguration.TextPrintInfo.Stamp.CharacterSize", "PrintConfiguration.TextPrintInfo.Stamp.Color", _
                                                  "PrintConfiguration.TextPrintInfo.DateStamp.Enable", "PrintConfiguration.TextPrintInfo.DateStamp.Only1stPage", "PrintConfiguration.TextPrintInfo.DateStamp.DateType", _
                                                  "PrintConfiguration.TextPrintInfo.DateStamp.TimeType", "PrintConfiguration.TextPrintInfo.DateStamp.CharacterPoint", "PrintConfiguration.TextPrintInfo.DateStamp.Position", _
                                                  "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Enable", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Direction", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Value", _
                                                  "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Enable", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Direction", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Value", _
                                                  "PrintConfiguration.TextPrintInfo.DateStamp.Color", "PrintConfiguration.TextPrintInfo.PageStamp.Enable", "PrintConfiguration.TextPrintInfo.PageStamp.Type", _
                                                  "PrintConfiguration.TextPrintInfo.PageStamp.StartPage", "PrintConfiguration.TextPrintInfo.PageStamp.StartChapter", "PrintConfiguration.TextPrintInfo.PageStamp.Position", _
                                                  "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Enable", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Direction", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Value", _
                                                  "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Enable", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Direction", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Value", _
                                                  "PrintConfiguration.TextPrintInfo.PageStamp.Color", "PrintConfiguration.TextPrintInfo.PageStamp.CharacterPoint", "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable", _
                                                  "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID", "SendConfiguration.NotificationMode.Notification", "SendConfiguration.NotificationMode.EmailMode.ToInfo", _
                                                  "SendConfiguration.EmailInfo.SubjectNo", "SendConfiguration.EmailInfo.ContentsNo", "FaxConfiguration.FaxSendMode.FCode", _
                                                  "FaxConfiguration.FaxSendMode.TxSUB", "FaxConfiguration.FaxSendMode.PasswordSend", "FaxConfiguration.FaxSendMode.TxPWD", _
                                                  "FaxConfiguration.FaxSendMode.Timer.Enable", "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour", "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute", _
                                                  "SendConfiguration.AddressInfo.WebDavMode.User", "SendConfiguration.AddressInfo.WebDavMode.Password", "SendConfiguration.AddressInfo.WebDavMode.Folder", _
                                                  "SendConfiguration.AddressInfo.WebDavMode.Address", "SendConfiguration.AddressInfo.WebDavMode.PortNo", "SendConfiguration.AddressInfo.WebDavMode.Proxy", _
                                                  "SendConfiguration.AddressInfo.WebDavMode.Ssl", "FaxConfiguration.IfaxMode.Capability.Compression.JpegColor", "FaxConfiguration.IfaxMode.Capability.Compression.JpegGray", _
                                                  "JobCommonConfiguration.ImageAdjust.GroundAdjustmentMode", "ScanConfiguration.PageUnit", "PrintConfiguration.TextPrintInfo.DateStamp.CharacterType", _
                                                  "PrintConfiguration.TextPrintInfo.PageStamp.CharacterType", "ScanConfiguration.SearchablePdf.Enable", "ScanConfiguration.SearchablePdf.SelectLanguage", _
                                                  "ScanConfiguration.SearchablePdf.DirectionCorrectionSetting", "ScanConfiguration.OutlinePdf", "SendConfiguration.EmailInfo.AttachmentFileSetting", _
                                                  "ScanConfiguration.Pdf_A", "ScanConfiguration.LinearizedPdf", "ScanConfiguration.OfficeOpenXml.OcrEnable", _
                                                  "ScanConfiguration.OfficeOpenXml.SelectLanguage", "ScanConfiguration.OfficeOpenXml.DirectionCorrectionSetting", "ScanConfiguration.WhitePaperRemoval", _
                                                  "ScanConfiguration.FaxResolution.Type", "ScanConfiguration.ThinPaperOriginMode", "ScanConfiguration.DespeckleOriginMode", _
                                                  "ScanConfiguration.SearchablePdf.SearchablePdfAutoFileName", "ScanConfiguration.OfficeOpenXml.OutputType", "ScanConfiguration.SignatureSetting.Signature", _
                                                  "ScanConfiguration.SignatureSetting.EncryptionLevel"}
        ' Each value is resolved through CDataUtility.GetValueByPath against this instance and
        ' appended as returned.
        For i As Integer = 0 To _Paths.Length - 1
            Dim _Path As String = _Paths(i)
            _Result.Append(CDataUtility.GetValueByPath(Me, _Path))
            ' Skipping the tab on the last index keeps the row in the same tab-separated form as
            ' the header.
            If i <> _Paths.Length - 1 Then
                _Result.Append(ControlChars.Tab)
            End If
        Next
        Return _Result.ToString
    End Function
    ''' <summary>
    ''' Four columns that match GetSmimePackageDataRecord: address type, number, size and
    ''' certificate data.
    ''' </summary>
    Public Shared Function GetSmimePackageHeader() As String
        Return "AddressType" & ControlChars.Tab _
        & "AddressNo" & ControlChars.Tab _
        & "CertSize" & ControlChars.Tab _
        & "CertData"
    End Function
    ''' <summary>
    ''' Produces one certificate row with the fixed address type ProgramKey and the raw key number,
    ''' not its padded display form.
    ''' </summary>
    Public Function GetSmimePackageDataRecord() As String
        Dim _Size As Integer = 0
        Dim _SmimeData As String = SendConfiguration.AddressInfo.CertificationData
        If Not SendConfiguration.AddressInfo.CertificationData Is Nothing Then
            ' The data is counted as two characters per byte, so the size is half its length. "/"
            ' divides as Double and CInt rounds to even: 6 characters give 3, and an odd 5 gives
            ' 2.5, which rounds to 2. When the data is Nothing the size stays 0.
            _Size = CInt(_SmimeData.Length / 2)
        End If
        ' The certificate text goes through CDataUtility.ConvertHexDataToMimeData before being
        ' written as the last column.
        Return "ProgramKey" & ControlChars.Tab _
        & Me.KeyNo & ControlChars.Tab _
        & _Size & ControlChars.Tab _
        & CDataUtility.ConvertHexDataToMimeData(_SmimeData)
    End Function
#End Region

End Class
End Namespace
