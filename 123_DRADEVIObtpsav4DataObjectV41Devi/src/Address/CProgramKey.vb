' Keeps one program key: its number, name, text-encoded enable switches, refer-authority switch,
' an edit-state flag, and nested job-common, scan, print, send, fax and licence objects. The
' constructor creates every nested object before SetDefault resets them. Copy and Equals walk the
' same members, handing each nested object to its own Copy or Equals. Boolean wrappers and the
' WhatIs helpers turn stored strings into Booleans and enums, and the edit flag alone decides the
' IsEntry, IsEdited, IsError and IsExist answers. For export, a shared column-name list and a
' matching list of property paths yield tab-separated header and record lines, plus a separate
' four-column certificate line.
Imports System.Xml.Serialization
Imports System.Text
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectUtility

Namespace Address

    ''' <summary>
    ''' Serialised by XmlSerializer under the type name ProgramKey. Public read-write properties
    ''' without XmlIgnore become XML content, so the string-backed switches travel as text and the
    ''' Boolean views beside them are left out.
    ''' </summary>
    <XmlType("ProgramKey")> Public Class CProgramKey

        ''' <summary>
        ''' Key number kept as text; DispKeyNo pads it to LENGTH_NUMBER characters when it is
        ''' numeric, and the export lines use it unpadded.
        ''' </summary>
        Private myKeyNo As String
        Private myName As String
        ''' <summary>
        ''' Holds REFERAUTHORITY_ON or REFERAUTHORITY_OFF when written through
        ''' IsEnableReferAuthority. The constructor starts it at On, and SetDefault leaves it
        ''' untouched.
        ''' </summary>
        Private myReferAuthority As String
        ''' <summary>
        ''' Boolean kept as text, "True" or "False" after SetDefault or the Is setters. Equals
        ''' compares it case-insensitively. IsEnableScanSetting parses it with CBool, so text that
        ''' CBool cannot read raises InvalidCastException there.
        ''' </summary>
        Private myEnableScanSetting As String
        ''' <summary>
        ''' Same text-encoded Boolean scheme as myEnableScanSetting, read and written as a Boolean
        ''' through IsEnableCommunicationSetting.
        ''' </summary>
        Private myEnableCommunicationSetting As String
        ''' <summary>
        ''' The nested configurations are created in the constructor and replaced by the results of
        ''' their own Copy calls in Copy. SetDefault resets each of them in place rather than
        ''' replacing it.
        ''' </summary>
        Private myJobCommonConfiguration As CJobCommonConfiguration
        Private myScanConfiguration As CScanConfiguration
        Private myPrintConfiguration As CPrintConfiguration
        Private mySendConfiguration As CSendConfiguration
        Private myFaxConfiguration As CFaxConfiguration
        ''' <summary>
        ''' Edit state of this key; the IsEntry, IsEdited, IsError and IsExist checks read nothing
        ''' else.
        ''' </summary>
        Private myEditFlag As EEditFlag

        ''' <summary>
        ''' Licence reference, copied and compared like the other nested objects but never reset by
        ''' SetDefault.
        ''' </summary>
        Private myReferLicence As CReferLicence

        ''' <summary>
        ''' Width that DispKeyNo pads a numeric key number to, so "7" becomes "007".
        ''' </summary>
        Public Const LENGTH_NUMBER As Int32 = 3
        ''' <summary>
        ''' Stored text values of myReferAuthority; IsEnableReferAuthority treats only an exact
        ''' match with the On value as enabled.
        ''' </summary>
        Public Const REFERAUTHORITY_ON As String = "On"
        Public Const REFERAUTHORITY_OFF As String = "Off"


        ''' <summary>
        ''' Raw key number with no padding or validation, so DispKeyNo and the export records see
        ''' whatever text was assigned.
        ''' </summary>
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

        ''' <summary>
        ''' Accepts any text; only the IsEnableReferAuthority setter limits it to the On and Off
        ''' constants.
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
        ''' Raw text of the scan switch, the form XmlSerializer reads and writes;
        ''' IsEnableScanSetting is its Boolean view.
        ''' </summary>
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

        ''' <summary>
        ''' The setter replaces the nested object reference outright. Copy relies on this to install
        ''' the results of the nested Copy calls.
        ''' </summary>
        Public Property JobCommonConfiguration() As CJobCommonConfiguration
            Get
                Return myJobCommonConfiguration
            End Get
            Set(ByVal Value As CJobCommonConfiguration)
                myJobCommonConfiguration = Value
            End Set
        End Property

        Public Property ScanConfiguration() As CScanConfiguration
            Get
                Return myScanConfiguration
            End Get
            Set(ByVal Value As CScanConfiguration)
                myScanConfiguration = Value
            End Set
        End Property

        Public Property PrintConfiguration() As CPrintConfiguration
            Get
                Return myPrintConfiguration
            End Get
            Set(ByVal Value As CPrintConfiguration)
                myPrintConfiguration = Value
            End Set
        End Property

        Public Property SendConfiguration() As CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal Value As CSendConfiguration)
                mySendConfiguration = Value
            End Set
        End Property

        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal Value As CFaxConfiguration)
                myFaxConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' Reset to NotRegistered only by the constructor and by SetDefault(True); every other
        ''' value is assigned through this setter by outside code.
        ''' </summary>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' Changed only by assignment; no SetDefault call in this class reaches it.
        ''' </summary>
        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As CReferLicence)
                myReferLicence = Value
            End Set
        End Property


        ''' <summary>
        ''' Order matters here. The nested configuration objects must exist before SetDefault calls
        ''' their own SetDefault methods, or that call would dereference Nothing. ReferLicence and
        ''' ReferAuthority are assigned after it because SetDefault never touches them.
        ''' </summary>
        Public Sub New()
            myKeyNo = ""
            myName = ""
            myEnableScanSetting = ""
            myEnableCommunicationSetting = ""
            myJobCommonConfiguration = New CJobCommonConfiguration
            myScanConfiguration = New CScanConfiguration
            myPrintConfiguration = New CPrintConfiguration
            mySendConfiguration = New CSendConfiguration
            myFaxConfiguration = New CFaxConfiguration
            myEditFlag = EEditFlag.NotRegistered
            ' Runs with False, so KeyNo and EditFlag keep the values just assigned. It overwrites
            ' the empty enable switches with "False", so a new key reads both switches as
            ' disabled, and it resets the five nested configurations.
            Me.SetDefault(False)
            myReferLicence = New CReferLicence()
            ' Refer authority starts enabled, unlike the scan and communication switches, which
            ' start disabled.
            myReferAuthority = REFERAUTHORITY_ON
        End Sub

        ''' <summary>
        ''' Builds a fresh instance and overwrites its constructor defaults member by member.
        ''' Strings are assigned directly. Each nested configuration and the licence come from their
        ''' own Copy methods instead of this instance's references being assigned.
        ''' </summary>
        Public Function Copy() As CProgramKey

            Dim myProgramKey As New CProgramKey

            With myProgramKey
                .KeyNo = Me.KeyNo
                .Name = Me.Name
                ' EditFlag is copied even though Equals ignores it, so a copy keeps the same edit
                ' state.
                .EditFlag = Me.EditFlag
                .EnableScanSetting = Me.EnableScanSetting
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                ' Each nested Copy result goes through the property setter and replaces the object
                ' the constructor just built for the new instance.
                .JobCommonConfiguration = Me.JobCommonConfiguration.Copy
                .ScanConfiguration = Me.ScanConfiguration.Copy
                .PrintConfiguration = Me.PrintConfiguration.Copy
                .SendConfiguration = Me.SendConfiguration.Copy
                .FaxConfiguration = Me.FaxConfiguration.Copy
                .ReferLicence = Me.ReferLicence.Copy
                .ReferAuthority = Me.ReferAuthority
            End With

            Return myProgramKey
        End Function

        ''' <summary>
        ''' Compares field by field and returns False at the first difference. KeyNo, Name and
        ''' ReferAuthority use String.Equals, while the two enable switches are lowered first, so
        ''' "True" and "true" match. EditFlag is not compared, so keys that differ only in edit
        ''' state count as equal. objInfo, this instance's strings and the other side's enable
        ''' switches must be non-Nothing, because methods are called on them.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CProgramKey) As Boolean

            With objInfo
                If Not Me.KeyNo.Equals(.KeyNo) Then
                    Return False
                End If
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If
                If Not Me.EnableScanSetting.ToLower.Equals(.EnableScanSetting.ToLower) Then
                    Return False
                End If
                If Not Me.EnableCommunicationSetting.ToLower.Equals(.EnableCommunicationSetting.ToLower) Then
                    Return False
                End If
                If Not Me.JobCommonConfiguration.Equals(.JobCommonConfiguration) Then
                    Return False
                End If
                If Not Me.ScanConfiguration.Equals(.ScanConfiguration) Then
                    Return False
                End If
                If Not Me.PrintConfiguration.Equals(.PrintConfiguration) Then
                    Return False
                End If
                If Not Me.SendConfiguration.Equals(.SendConfiguration) Then
                    Return False
                End If
                If Not Me.FaxConfiguration.Equals(.FaxConfiguration) Then
                    Return False
                End If
                If Not Me.ReferLicence.Equals(.ReferLicence) Then
                    Return False
                End If
                If Not Me.ReferAuthority.Equals(.ReferAuthority) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' _DoInit chooses between a full reset and a settings-only reset. With True, the key
        ''' number and edit flag are also cleared to "" and NotRegistered. With False, both survive,
        ''' so an existing key can be blanked without losing its number or state. ReferAuthority and
        ''' ReferLicence are reset in neither case.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            If _DoInit Then
                myKeyNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If
            myName = ""
            ' CStr(False) yields "False", the text that the Is Boolean properties parse and Equals
            ' compares.
            myEnableScanSetting = CStr(False)
            myEnableCommunicationSetting = CStr(False)
            ' Resets the nested objects in place, so they must already exist; the constructor
            ' creates them before its own call.
            myJobCommonConfiguration.SetDefault()
            myScanConfiguration.SetDefault()
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myPrintConfiguration.SetDefault()
        End Sub

        ''' <summary>
        ''' Display form of the key number. Numeric text is left-padded with zeros to LENGTH_NUMBER
        ''' characters, so "12" gives "012". PadLeft never truncates, so "1234" stays "1234".
        ''' Non-numeric text, including the empty key of a freshly reset instance, yields "".
        ''' </summary>
        <XmlIgnore()> Public ReadOnly Property DispKeyNo() As String
            Get
                If IsNumeric(myKeyNo) Then
                    Return myKeyNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' Boolean view over the text field, excluded from XML so the switch is serialised once, as
        ''' EnableCommunicationSetting. The getter relies on CBool accepting the stored text, such
        ''' as "True", "false" or a numeric string. The setter writes "True" or "False".
        ''' </summary>
        <XmlIgnore()> Public Property IsEnableCommunicationSetting() As Boolean
            Get
                Return CBool(myEnableCommunicationSetting)
            End Get
            Set(ByVal Value As Boolean)
                myEnableCommunicationSetting = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Same text-backed Boolean scheme as IsEnableCommunicationSetting, applied to
        ''' EnableScanSetting.
        ''' </summary>
        <XmlIgnore()> Public Property IsEnableScanSetting() As Boolean
            Get
                Return CBool(myEnableScanSetting)
            End Get
            Set(ByVal Value As Boolean)
                myEnableScanSetting = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Counts Registered, Appended and Modified keys as entries. Deleted returns False
        ''' explicitly, and every other value, such as NotRegistered or either error flag, reaches
        ''' the final False.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Deleted
                    Return False
                Case EEditFlag.Modified, EEditFlag.Registered, EEditFlag.Appended
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' True for Deleted, Modified or Appended. Registered alone is not an edit, so a Registered
        ''' key is an entry without being edited, and a Deleted key is edited without being an
        ''' entry.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Deleted, EEditFlag.Modified, EEditFlag.Appended
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Both error flags, plain and duplicate, count as errors; no other flag does.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' A key exists when it is an entry or is in error, so Deleted and NotRegistered keys do
        ''' not. Or evaluates both calls, and neither changes state.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return (IsEntry() Or IsError())
        End Function

        ''' <summary>
        ''' Only the exact On text reads True; Off, an empty string or any other text reads False.
        ''' The setter always writes one of the two constants.
        ''' </summary>
        <XmlIgnore()> Public Property IsEnableReferAuthority() As Boolean
            Get
                If myReferAuthority = REFERAUTHORITY_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myReferAuthority = REFERAUTHORITY_ON
                Else
                    myReferAuthority = REFERAUTHORITY_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Maps the send configuration's SendMode text onto SendModeType by exact match. An empty
        ''' string means NotRegistered, which is distinct from the explicit "None". Text that
        ''' matches no Case leaves _value at the enum's zero default, so a new send mode needs a
        ''' Case here as well as an enum member.
        ''' </summary>
        Public Function WhatIsMySendMode() As SendModeType

            Dim _value As SendModeType

            Select Case mySendConfiguration.AddressInfo.SendMode
                Case "Email"
                    _value = SendModeType.Email
                Case "Ftp"
                    _value = SendModeType.Ftp
                Case "Smb"
                    _value = SendModeType.Smb
                Case "Fax"
                    _value = SendModeType.Fax
                Case "Box"
                    _value = SendModeType.Box
                Case "Ifax"
                    _value = SendModeType.Ifax
                Case "Abbr"
                    _value = SendModeType.Abbr
                Case "GroupAbbr"
                    _value = SendModeType.GroupAbbr
                Case "UniversalSend"
                    _value = SendModeType.UniversalSend
                Case "None"
                    _value = SendModeType.None
                Case ""
                    _value = SendModeType.NotRegistered
                Case "SipFax"
                    _value = SendModeType.SipFax
                Case "IPAddressFax"
                    _value = SendModeType.IPAddressFax
                Case "WebDav"
                    _value = SendModeType.WebDav
            End Select

            Return _value

        End Function

        ''' <summary>
        ''' Recognises only "Scan" and "Fax". Anything else, including an empty SendGroup, becomes
        ''' DoNotCare, so this method always returns one of three members.
        ''' </summary>
        Public Function WhatIsMySendGroup() As SendGroupType

            Dim _value As SendGroupType

            Select Case mySendConfiguration.SendGroup
                Case "Scan"
                    _value = SendGroupType.Scan
                Case "Fax"
                    _value = SendGroupType.Fax
                Case Else
                    _value = SendGroupType.DoNotCare
            End Select

            Return _value

        End Function

        ''' <summary>
        ''' Compares the mapped group rather than the raw text. DoNotCare gives False here and in
        ''' IsSendGroupFax, so a key can fail both tests.
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean

            Dim _value As Boolean

            If WhatIsMySendGroup() = SendGroupType.Scan Then
                _value = True
            Else
                _value = False
            End If

            Return _value

        End Function

        ''' <summary>
        ''' Counterpart of IsSendGroupScan; true only when SendGroup maps to Fax.
        ''' </summary>
        Public Function IsSendGroupFax() As Boolean

            Dim _value As Boolean

            If WhatIsMySendGroup() = SendGroupType.Fax Then
                _value = True
            Else
                _value = False
            End If

            Return _value

        End Function

        ''' <summary>
        ''' Reads the network fax model text. "Monochrome" and "Color" map to their members, and any
        ''' other text returns TargetModelType's zero default.
        ''' </summary>
        Public Function WhatIsMyTargetModel() As TargetModelType

            Dim _value As TargetModelType

            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    _value = TargetModelType.Monochrome
                Case "Color"
                    _value = TargetModelType.Color
            End Select

            Return _value

        End Function

#Region " ------------------------ For Export and Import ------------------------ "

        ''' <summary>
        ''' Export column names in output order, built once by the shared constructor and shared by
        ''' every instance. GetPackageHeader joins them, and GetPackageDataRecord must emit values
        ''' in the same order.
        ''' </summary>
        Private Shared m_PackageDataName As StringCollection

        ''' <summary>
        ''' Runs once before the class is first used. The order of the Add calls defines the
        ''' header's column order and must stay aligned one for one with the property paths in
        ''' GetPackageDataRecord. Both lists hold 152 entries: ProgramKeyNo pairs with KeyNo,
        ''' SendGroup with SendConfiguration.SendGroup, and so on to WebDavSsl with WebDavMode.Ssl.
        ''' Inserting a name without inserting its path at the same position shifts every later
        ''' column.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName = New StringCollection
            m_PackageDataName.Add("ProgramKeyNo")
            m_PackageDataName.Add("Name")
            m_PackageDataName.Add("SendGroup")
            m_PackageDataName.Add("SendMode")
            'CR #1646,#1648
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
            ' The embedded space is part of this column name and appears as-is in the header line.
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
        End Sub

        ''' <summary>
        ''' Joins the names with tabs and no trailing tab. The loop appends every name but the last
        ''' followed by a tab, then appends the last name alone, so names A, B, C give
        ''' "A&lt;TAB&gt;B&lt;TAB&gt;C". The shared constructor always fills the list, so Count - 1
        ''' is a valid index.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim _value As New StringBuilder

            For i As Integer = 0 To m_PackageDataName.Count - 2
                _value.Append(m_PackageDataName.Item(i) & vbTab)
            Next
            _value.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))

            Return _value.ToString()
        End Function

        ''' <summary>
        ''' Produces one tab-separated data line whose fields line up by index with
        ''' GetPackageHeader. Each entry in _header is a dotted path through this object's
        ''' properties. It is passed with Me to CDataUtility.GetValueByPath, and the results are
        ''' appended in list order.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim _value As New StringBuilder
            ' Keep the same order and count as m_PackageDataName. The paths follow the property
            ' chains of this class; for example, SendConfiguration.AddressInfo.SendMode is the
            ' chain that WhatIsMySendMode reads.
            Dim _header() As String = {"KeyNo",
                                       "Name",
                                       "SendConfiguration.SendGroup",
                                       "SendConfiguration.AddressInfo.SendMode",
                                       "ReferLicence.UseReferLicence",
                                       "ReferLicence.ReferPossibleLevel",
                                       "ReferLicence.ReferGroupNo",
                                       "SendConfiguration.AddressInfo.EmailMode.ToInfo",
                                       "SendConfiguration.AddressInfo.FtpServerMode.User",
                                       "SendConfiguration.AddressInfo.FtpServerMode.Password",
                                       "SendConfiguration.AddressInfo.FtpServerMode.Folder",
                                       "SendConfiguration.AddressInfo.FtpServerMode.Address",
                                       "SendConfiguration.AddressInfo.FtpServerMode.PortNo",
                                       "SendConfiguration.AddressInfo.FtpServerMode.Proxy",
                                       "SendConfiguration.AddressInfo.FtpServerMode.Anonymous",
                                       "SendConfiguration.AddressInfo.FtpServerMode.Passive",
                                       "SendConfiguration.AddressInfo.SmbMode.Host",
                                       "SendConfiguration.AddressInfo.SmbMode.User",
                                       "SendConfiguration.AddressInfo.SmbMode.Password",
                                       "SendConfiguration.AddressInfo.SmbMode.Folder",
                                       "SendConfiguration.AddressInfo.BoxMode.Name",
                                       "SendConfiguration.AddressInfo.BoxMode.BoxID",
                                       "SendConfiguration.AddressInfo.FaxMode.PhoneNumber",
                                       "SendConfiguration.AddressInfo.IfaxMode.ToInfo",
                                       "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber",
                                       "SendConfiguration.AddressInfo.IPAddressFaxMode.Host",
                                       "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo",
                                       "SendConfiguration.AddressInfo.AbbrNo",
                                       "SendConfiguration.AddressInfo.GroupAbbrNo",
                                       "SendConfiguration.AddressInfo.SmimeData",
                                       "FaxConfiguration.FaxCommonMode.FaxCapability",
                                       "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo",
                                       "FaxConfiguration.FaxCommonMode.CommLine.CommLine",
                                       "FaxConfiguration.FaxCommonMode.Overseas",
                                       "FaxConfiguration.FaxCommonMode.Ecm",
                                       "FaxConfiguration.FaxCommonMode.V34Modem",
                                       "FaxConfiguration.FaxCommonMode.Check",
                                       "FaxConfiguration.NetworkFaxMode.Model",
                                       "FaxConfiguration.IfaxMode.Capability.IfaxCapability",
                                       "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100",
                                       "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200",
                                       "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400",
                                       "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600",
                                       "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1",
                                       "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2",
                                       "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3",
                                       "FaxConfiguration.IfaxMode.Capability.Compression.Mh",
                                       "FaxConfiguration.IfaxMode.Capability.Compression.Mr",
                                       "FaxConfiguration.IfaxMode.Capability.Compression.Mmr",
                                       "EnableScanSetting",
                                       "EnableCommunicationSetting",
                                       "JobCommonConfiguration.JobInfo.JobName",
                                       "JobCommonConfiguration.ColorInfo.AutoInfo",
                                       "JobCommonConfiguration.ColorInfo.Mode",
                                       "JobCommonConfiguration.ImageAdjust.AutoExpo",
                                       "JobCommonConfiguration.ImageAdjust.Brightness",
                                       "JobCommonConfiguration.ImageAdjust.Density",
                                       "JobCommonConfiguration.ImageAdjust.MonochromeDensity",
                                       "JobCommonConfiguration.ImageAdjust.BackGroundDensity",
                                       "ScanConfiguration.DuplexMode",
                                       "ScanConfiguration.CoverAndDuplex",
                                       "ScanConfiguration.DividedReading",
                                       "ScanConfiguration.Thick",
                                       "ScanConfiguration.NoImageAreaErase",
                                       "ScanConfiguration.FullRangeImage",
                                       "ScanConfiguration.DoneStamp",
                                       "ScanConfiguration.OriginalOrientation.Direction",
                                       "ScanConfiguration.OriginalImage.Type",
                                       "ScanConfiguration.OriginalSize.AutoInfo",
                                       "ScanConfiguration.OriginalSize.SizeCode",
                                       "ScanConfiguration.OriginalSize.Dimension.X",
                                       "ScanConfiguration.OriginalSize.Dimension.Y",
                                       "ScanConfiguration.OriginalSize.FeedDirection",
                                       "ScanConfiguration.SpecialOriginModeType",
                                       "ScanConfiguration.Resolution.Type",
                                       "ScanConfiguration.FileFormat",
                                       "ScanConfiguration.PdfMergeType",
                                       "ScanConfiguration.OutputPageMode",
                                       "ScanConfiguration.Zoom.AutoInfo",
                                       "ScanConfiguration.Zoom.XYZoom.X",
                                       "ScanConfiguration.Zoom.XYZoom.Y",
                                       "ScanConfiguration.OriginalErase.FrameErase",
                                       "ScanConfiguration.OriginalErase.Center",
                                       "ScanConfiguration.OriginalErase.Top",
                                       "ScanConfiguration.OriginalErase.Bottom",
                                       "ScanConfiguration.OriginalErase.Right",
                                       "ScanConfiguration.OriginalErase.Left",
                                       "ScanConfiguration.Bind.AutoInfo",
                                       "ScanConfiguration.Bind.Direction",
                                       "ScanConfiguration.BookCopy.Enable",
                                       "ScanConfiguration.BookCopy.BookCopyType",
                                       "ScanConfiguration.BookCopy.Bind",
                                       "PrintConfiguration.TextPrintInfo.Stamp.Enable",
                                       "PrintConfiguration.TextPrintInfo.Stamp.Only1stPage",
                                       "PrintConfiguration.TextPrintInfo.Stamp.TypeSelect",
                                       "PrintConfiguration.TextPrintInfo.Stamp.Type",
                                       "PrintConfiguration.TextPrintInfo.Stamp.DownloadFileID",
                                       "PrintConfiguration.TextPrintInfo.Stamp.Position",
                                       "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Enable",
                                       "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Direction",
                                       "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Value",
                                       "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Enable",
                                       "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Direction",
                                       "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Value",
                                       "PrintConfiguration.TextPrintInfo.Stamp.CharacterSize",
                                       "PrintConfiguration.TextPrintInfo.Stamp.Color",
                                       "PrintConfiguration.TextPrintInfo.DateStamp.Enable",
                                       "PrintConfiguration.TextPrintInfo.DateStamp.Only1stPage",
                                       "PrintConfiguration.TextPrintInfo.DateStamp.DateType",
                                       "PrintConfiguration.TextPrintInfo.DateStamp.TimeType",
                                       "PrintConfiguration.TextPrintInfo.DateStamp.CharacterPoint",
                                       "PrintConfiguration.TextPrintInfo.DateStamp.Position",
                                       "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Enable",
                                       "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Direction",
                                       "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Value",
                                       "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Enable",
                                       "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Direction",
                                       "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Value",
                                       "PrintConfiguration.TextPrintInfo.DateStamp.Color",
                                       "PrintConfiguration.TextPrintInfo.PageStamp.Enable",
                                       "PrintConfiguration.TextPrintInfo.PageStamp.Type",
                                       "PrintConfiguration.TextPrintInfo.PageStamp.StartPage",
                                       "PrintConfiguration.TextPrintInfo.PageStamp.StartChapter",
                                       "PrintConfiguration.TextPrintInfo.PageStamp.Position",
                                       "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Enable",
                                       "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Direction",
                                       "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Value",
                                       "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Enable",
                                       "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Direction",
                                       "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Value",
                                       "PrintConfiguration.TextPrintInfo.PageStamp.Color",
                                       "PrintConfiguration.TextPrintInfo.PageStamp.CharacterPoint",
                                       "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable",
                                       "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID",
                                       "SendConfiguration.NotificationMode.Notification",
                                       "SendConfiguration.NotificationMode.EmailMode.To",
                                       "SendConfiguration.EmailInfo.SubjectNo",
                                       "SendConfiguration.EmailInfo.ContentsNo",
                                       "FaxConfiguration.FaxSendMode.FCode",
                                       "FaxConfiguration.FaxSendMode.TxSUB",
                                       "FaxConfiguration.FaxSendMode.PasswordSend",
                                       "FaxConfiguration.FaxSendMode.TxPWD",
                                       "FaxConfiguration.FaxSendMode.Timer.Enable",
                                       "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour",
                                       "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute",
                                       "SendConfiguration.AddressInfo.WebDavMode.User",
                                       "SendConfiguration.AddressInfo.WebDavMode.Password",
                                       "SendConfiguration.AddressInfo.WebDavMode.Folder",
                                       "SendConfiguration.AddressInfo.WebDavMode.Address",
                                       "SendConfiguration.AddressInfo.WebDavMode.PortNo",
                                       "SendConfiguration.AddressInfo.WebDavMode.Proxy",
                                       "SendConfiguration.AddressInfo.WebDavMode.Ssl"}
            Dim _element As String

            For i As Integer = 0 To _header.Length - 1
                _element = _header(i)
                _value.Append(CDataUtility.GetValueByPath(Me, _element))
                ' A tab follows every field except the last, matching the header's layout, so both
                ' lines split into the same number of columns.
                If i <> _header.Length - 1 Then
                    _value.Append(vbTab)
                End If
            Next

            Return _value.ToString
        End Function

        ''' <summary>
        ''' Fixed four-column header for the certificate line built by GetSmimePackageDataRecord,
        ''' using the same tab separator as the main export.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader() As String
            Dim _value As String = "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"

            Return _value
        End Function

        ''' <summary>
        ''' Builds the certificate line from the literal address type ProgramKey, the raw KeyNo
        ''' rather than DispKeyNo, the byte size, and the certificate as converted by
        ''' CDataUtility.ConvertHexDataToMimeData.
        ''' </summary>
        Public Function GetSmimePackageDataRecord() As String
            Dim _value As String
            Dim _size As Integer = 0
            Dim _certation_data As String = Me.SendConfiguration.AddressInfo.CertificationData

            ' The size is computed only when certificate data exists; otherwise it stays 0. The
            ' data is hex text with two characters per byte, so "0A1B2C" gives 6 / 2 = 3. The
            ' division yields a Double, and Convert.ToInt32 rounds halves to even, so a length of
            ' 7 gives 4 and a length of 5 gives 2.
            If (Me.SendConfiguration.AddressInfo.CertificationData IsNot Nothing) Then
                _size = Convert.ToInt32((_certation_data.Length / 2))
            End If

            ' _size is concatenated as decimal text, and the same hex string read at the top is
            ' handed to the conversion unchanged.
            _value = "ProgramKey" & vbTab & Me.KeyNo & vbTab & _size & vbTab & CDataUtility.ConvertHexDataToMimeData(_certation_data)

            Return _value
        End Function
#End Region

    End Class

End Namespace
