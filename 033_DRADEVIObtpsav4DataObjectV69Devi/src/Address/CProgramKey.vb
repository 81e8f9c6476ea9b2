' Holds one program key entry as an XML-serializable object. It carries a key number and name, two
' enable flags kept as text, a refer-authority switch, an edit state, and nested job, scan, print,
' send, fax and licence configuration objects. The constructor fills defaults through SetDefault,
' Copy builds a separate instance using each nested object's own Copy, and Equals compares field
' by field. Boolean and enum views such as IsEnableScanSetting and WhatIsMySendMode translate the
' stored strings and are excluded from XML, so only the text fields are serialized. For export,
' GetPackageHeader and GetPackageDataRecord produce a tab-separated header and a matching record
' from a shared name list and an instance path list that must stay in the same order; the S/MIME
' pair does the same for the certificate data.
Option Explicit On
Option Strict On

Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectUtility

Namespace Address

    ''' <summary>
    ''' Serialized under the XML type name ProgramKey. The plain String, enum and nested-object
    ''' properties form the stored data. The properties marked XmlIgnore further down are views
    ''' computed from those fields and are never written.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="ProgramKey")> _
Public Class CProgramKey

    'Program Key No.
    Private myKeyNo As String = ""
    ''' <summary>
    ''' Key number as text. It starts empty and is cleared again only by SetDefault(True). DispKeyNo
    ''' pads it to LENGTH_NUMBER digits for display when it is numeric, while the S/MIME record and
    ''' Equals use the raw text.
    ''' </summary>
    Public Property KeyNo() As String
        Get
            Return myKeyNo
        End Get
        Set(ByVal Value As String)
            myKeyNo = Value
        End Set
    End Property

    'Name
    Private myName As String = ""
    ''' <summary>
    ''' Compared case-sensitively in Equals and reset to empty by every SetDefault call, whatever
    ''' its argument.
    ''' </summary>
    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal Value As String)
            myName = Value
        End Set
    End Property

    'Refer Authority
    Private myReferAuthority As String
    ''' <summary>
    ''' Only these two values are ever written by IsEnableReferAuthority. Only REFERAUTHORITY_ON
    ''' reads back as True; any other text, including a different letter case, counts as off.
    ''' </summary>
    Public Const REFERAUTHORITY_ON As String = "On"
    Public Const REFERAUTHORITY_OFF As String = "Off"
    ''' <summary>
    ''' Stored as text so it serializes as On or Off. The field has no initializer, so it is Nothing
    ''' until the constructor sets it to REFERAUTHORITY_ON. SetDefault does not touch it.
    ''' </summary>
    Public Property ReferAuthority() As String
        Get
            Return myReferAuthority
        End Get
        Set(ByVal Value As String)
            myReferAuthority = Value
        End Set
    End Property

    'Enable Scan Setting
    Private myEnableScanSetting As String = ""
    ''' <summary>
    ''' Holds a Boolean as text, normally the CStr form True or False. SetDefault writes
    ''' CStr(False), and Equals compares it ignoring case, so True and true count as equal.
    ''' </summary>
    Public Property EnableScanSetting() As String
        Get
            Return myEnableScanSetting
        End Get
        Set(ByVal Value As String)
            myEnableScanSetting = Value
        End Set
    End Property

    'Enable Communication Setting
    Private myEnableCommunicationSetting As String = ""
    ''' <summary>
    ''' Same text-encoded Boolean convention as EnableScanSetting, read and written as a Boolean
    ''' through IsEnableCommunicationSetting.
    ''' </summary>
    Public Property EnableCommunicationSetting() As String
        Get
            Return myEnableCommunicationSetting
        End Get
        Set(ByVal Value As String)
            myEnableCommunicationSetting = Value
        End Set
    End Property

    'JobCommonConfiguration
    Private myJobCommonConfiguration As New Parameter.CJobCommonConfiguration
    ''' <summary>
    ''' Each nested configuration is created with the instance and replaced wholesale by its setter.
    ''' SetDefault resets whichever object is currently held in place, so any other holder of the
    ''' same reference sees that reset too.
    ''' </summary>
    Public Property JobCommonConfiguration() As Parameter.CJobCommonConfiguration
        Get
            Return myJobCommonConfiguration
        End Get
        Set(ByVal Value As Parameter.CJobCommonConfiguration)
            myJobCommonConfiguration = Value
        End Set
    End Property

    'ScanConfiguration
    Private myScanConfiguration As New Parameter.CScanConfiguration
    Public Property ScanConfiguration() As Parameter.CScanConfiguration
        Get
            Return myScanConfiguration
        End Get
        Set(ByVal Value As Parameter.CScanConfiguration)
            myScanConfiguration = Value
        End Set
    End Property

    'PrintConfiguration
    Private myPrintConfiguration As New Parameter.CPrintConfiguration
    Public Property PrintConfiguration() As Parameter.CPrintConfiguration
        Get
            Return myPrintConfiguration
        End Get
        Set(ByVal Value As Parameter.CPrintConfiguration)
            myPrintConfiguration = Value
        End Set
    End Property

    'SendConfiguration
    Private mySendConfiguration As New Parameter.CSendConfiguration
    ''' <summary>
    ''' Its AddressInfo.SendMode feeds WhatIsMySendMode and its SendGroup feeds WhatIsMySendGroup.
    ''' Its AddressInfo.CertificationData is the source of the S/MIME record.
    ''' </summary>
    Public Property SendConfiguration() As Parameter.CSendConfiguration
        Get
            Return mySendConfiguration
        End Get
        Set(ByVal Value As Parameter.CSendConfiguration)
            mySendConfiguration = Value
        End Set
    End Property

    'FaxConfiguration
    Private myFaxConfiguration As New Parameter.CFaxConfiguration
    ''' <summary>
    ''' Its NetworkFaxMode.Model value drives WhatIsMyTargetModel.
    ''' </summary>
    Public Property FaxConfiguration() As Parameter.CFaxConfiguration
        Get
            Return myFaxConfiguration
        End Get
        Set(ByVal Value As Parameter.CFaxConfiguration)
            myFaxConfiguration = Value
        End Set
    End Property

    'EditFlag
    Private myEditFlag As Device.Common.CEnumDefine.EEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
    ''' <summary>
    ''' Edit state of the entry, classified by IsEntry, IsEdited, IsError and IsExist. It is not
    ''' part of Equals, so two keys that differ only in edit state compare equal. Only
    ''' SetDefault(True) puts it back to NotRegistered.
    ''' </summary>
    Public Property EditFlag() As Device.Common.CEnumDefine.EEditFlag
        Get
            Return myEditFlag
        End Get
        Set(ByVal Value As Device.Common.CEnumDefine.EEditFlag)
            myEditFlag = Value
        End Set
    End Property

    'ReferLicence
    Private myReferLicence As New Parameter.CReferLicence
    ''' <summary>
    ''' Not reset by SetDefault. The constructor creates it fresh, and Copy replaces it with the
    ''' result of ReferLicence.Copy.
    ''' </summary>
    Public Property ReferLicence() As Parameter.CReferLicence
        Get
            Return myReferLicence
        End Get
        Set(ByVal Value As Parameter.CReferLicence)
            myReferLicence = Value
        End Set
    End Property

    '*****************************************
    '* Constructor
    '*****************************************
    Public Sub New()
        ' False keeps KeyNo and EditFlag at their field initial values, empty and NotRegistered.
        ' The remaining fields and nested configurations get their defaults, which turns both
        ' enable settings into the text False.
        SetDefault(False)
        ' SetDefault leaves the licence alone, so the constructor supplies a fresh one here,
        ' replacing the instance created by the field initializer.
        myReferLicence = New Parameter.CReferLicence
        ' Without this line ReferAuthority would stay Nothing. IsEnableReferAuthority would then
        ' read False, and Equals would throw when it calls Equals on the Nothing value.
        myReferAuthority = REFERAUTHORITY_ON
    End Sub

    '*****************************************
    '* Copy
    '*****************************************
    Public Function Copy() As CProgramKey
        ' The new instance runs the constructor first, and every one of the twelve stored
        ' properties is then overwritten from the source, so none of the constructor defaults
        ' remain unless the source holds the same values.
        Dim objInfo As CProgramKey = New CProgramKey

        With objInfo
            .KeyNo = Me.KeyNo
            .Name = Me.Name
            .EditFlag = Me.EditFlag
            .EnableScanSetting = Me.EnableScanSetting
            .EnableCommunicationSetting = Me.EnableCommunicationSetting
            ' Nested configurations go through their own Copy methods instead of sharing the
            ' source's references. The strings above need no such step because .NET strings are
            ' immutable.
            .JobCommonConfiguration = Me.JobCommonConfiguration.Copy
            .ScanConfiguration = Me.ScanConfiguration.Copy
            .PrintConfiguration = Me.PrintConfiguration.Copy
            .SendConfiguration = Me.SendConfiguration.Copy
            .FaxConfiguration = Me.FaxConfiguration.Copy
            .ReferLicence = Me.ReferLicence.Copy
            ' Copied as raw text, so a source holding a value other than On or Off keeps it
            ' exactly, and Equals then still matches.
            .ReferAuthority = Me.ReferAuthority
        End With

        Return objInfo
    End Function

    '*****************************************
    '* Compare
    '*****************************************
    Public Function Equals(ByVal objInfo As CProgramKey) As Boolean

        ' objInfo must not be Nothing, and both instances need non-Nothing string fields, because
        ' each check calls Equals or ToLower on them. Checking stops at the first difference
        ' found.
        If Not Me.KeyNo.Equals(objInfo.KeyNo) Then
            Return False
        End If
        If Not Me.Name.Equals(objInfo.Name) Then
            Return False
        End If
        ' The enable settings are compared after ToLower, so True and TRUE match. KeyNo, Name and
        ' ReferAuthority are compared exactly instead.
        If Not Me.EnableScanSetting.ToLower.Equals(objInfo.EnableScanSetting.ToLower) Then
            Return False
        End If
        If Not Me.EnableCommunicationSetting.ToLower.Equals(objInfo.EnableCommunicationSetting.ToLower) Then
            Return False
        End If
        ' Nested objects are compared through their own Equals methods. EditFlag is never
        ' compared.
        If Not Me.JobCommonConfiguration.Equals(objInfo.JobCommonConfiguration) Then
            Return False
        End If
        If Not Me.ScanConfiguration.Equals(objInfo.ScanConfiguration) Then
            Return False
        End If
        If Not Me.PrintConfiguration.Equals(objInfo.PrintConfiguration) Then
            Return False
        End If
        If Not Me.SendConfiguration.Equals(objInfo.SendConfiguration) Then
            Return False
        End If
        If Not Me.FaxConfiguration.Equals(objInfo.FaxConfiguration) Then
            Return False
        End If
        If Not Me.ReferLicence.Equals(objInfo.ReferLicence) Then
            Return False
        End If
        ' Exact comparison, so On and on differ here, and only On also reads as enabled.
        If Not Me.ReferAuthority.Equals(objInfo.ReferAuthority) Then
            Return False
        End If

        ' Reached only when all eleven compared values match.
        Return True
    End Function

    '*****************************************
    '* Initialize
    '*****************************************
    Public Sub SetDefault(ByVal _DoInit As Boolean)
        ' _DoInit chooses a full reset. With False, the key number and edit state survive and
        ' everything else is defaulted, which is how the constructor calls it.
        If _DoInit Then
            myKeyNo = ""
            myEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
        End If
        myName = ""
        ' CStr(False) gives the text False, so IsEnableScanSetting and
        ' IsEnableCommunicationSetting read back False after a reset instead of failing on the
        ' empty initial value.
        myEnableScanSetting = CStr(False)
        myEnableCommunicationSetting = CStr(False)
        ' Nested configurations are reset in place rather than replaced. ReferLicence and
        ' ReferAuthority are not reset here.
        myJobCommonConfiguration.SetDefault()
        myScanConfiguration.SetDefault()
        mySendConfiguration.SetDefault()
        myFaxConfiguration.SetDefault()
        myPrintConfiguration.SetDefault()
    End Sub

    '*****************************************
    '* Property - DispKeyNo
    '*****************************************
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
   Public ReadOnly Property DispKeyNo() As String
        Get
            ' IsNumeric guards the padding. A numeric key is left-padded with zeros to
            ' LENGTH_NUMBER (3) characters, so 7 becomes 007 and 42 becomes 042, while 1234 stays
            ' 1234 because PadLeft never truncates.
            If IsNumeric(myKeyNo) Then
                Return myKeyNo.PadLeft(LENGTH_NUMBER, "0"c)
            End If
            ' Empty or non-numeric keys, for example A1, display as an empty string.
            Return ""
        End Get
    End Property

    '*****************************************
    '* Property - EnableCommunicationSetting (convert String to boolean)
    '*****************************************
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsEnableCommunicationSetting() As Boolean
        Get
            ' CBool accepts True or False text in any letter case, and numeric text where zero is
            ' False. Any other text, including the empty string of the field's initial value,
            ' raises InvalidCastException. The setter writes True or False.
            Return CBool(myEnableCommunicationSetting)
        End Get
        Set(ByVal Value As Boolean)
            myEnableCommunicationSetting = CStr(Value)
        End Set
    End Property

    '*****************************************
    '* Property - EnableScanSetting (convert String to boolean)
    '*****************************************
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsEnableScanSetting() As Boolean
        Get
            ' Same conversion as IsEnableCommunicationSetting, applied to EnableScanSetting, with
            ' the same InvalidCastException on text that is neither Boolean nor numeric.
            Return CBool(myEnableScanSetting)
        End Get
        Set(ByVal Value As Boolean)
            myEnableScanSetting = CStr(Value)
        End Set
    End Property

    '*****************************************
    '* Method - IsEntry
    '*****************************************
    Public Function IsEntry() As Boolean
        ' Modified, Appended and Registered count as entries. Every other state, Deleted,
        ' NotRegistered and the error states among them, returns False.
        Select Case myEditFlag
            Case Device.Common.CEnumDefine.EEditFlag.Modified, _
                 Device.Common.CEnumDefine.EEditFlag.Appended, _
                 Device.Common.CEnumDefine.EEditFlag.Registered
                Return True
            Case Else
                Return False
        End Select
    End Function

    '*****************************************
    '* Method - IsEdited
    '*****************************************
    Public Function IsEdited() As Boolean
        ' Edited means a pending change: Modified, Appended or Deleted. Registered is an entry but
        ' not edited, and Deleted is edited but not an entry.
        Select Case myEditFlag
            Case Device.Common.CEnumDefine.EEditFlag.Modified, _
                Device.Common.CEnumDefine.EEditFlag.Appended, _
                Device.Common.CEnumDefine.EEditFlag.Deleted
                Return True
            Case Else
                Return False
        End Select
    End Function

    '*****************************************
    '* Method - IsError
    '*****************************************
    Public Function IsError() As Boolean
        ' OnError and OnErrorDuplicate are the only states reported as errors.
        Select Case myEditFlag
            Case Device.Common.CEnumDefine.EEditFlag.OnError, _
                Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

    '*****************************************
    '* Method - IsExist
    '*****************************************
    Public Function IsExist() As Boolean
        ' True for any entry state or error state, so Deleted and NotRegistered, for example, give
        ' False. Or rather than OrElse evaluates both checks, and both only read myEditFlag.
        Return IsEntry() Or IsError()
    End Function

    '*****************************************
    '* Property - IsEnableReferAuthority (convert String to boolean)
    '*****************************************
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsEnableReferAuthority() As Boolean
        Get
            ' Case-sensitive match against On under VB's default binary string comparison. Off,
            ' on, Nothing or any other text all read as False.
            If (myReferAuthority = REFERAUTHORITY_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Only the two constants are ever written, keeping the stored text in the form the
            ' getter and Equals expect.
            If (Value) Then
                myReferAuthority = REFERAUTHORITY_ON
            Else
                myReferAuthority = REFERAUTHORITY_OFF
            End If
        End Set
    End Property

    '*****************************************
    '* Method - WhatIsMySendMode
    '*****************************************
    Public Function WhatIsMySendMode() As Device.Common.CEnumDefine.SendModeType
        ' Maps the stored send-mode text to the enum by exact, case-sensitive match. Empty text,
        ' and Nothing, which VB string comparison treats as empty, map to NotRegistered. Text
        ' matching no case, such as email in lower case, leaves the Select without a Return, so
        ' the enum's zero value is returned.
        Select Case mySendConfiguration.AddressInfo.SendMode
            Case "Email"
                Return Device.Common.CEnumDefine.SendModeType.Email
            Case "Ftp"
                Return Device.Common.CEnumDefine.SendModeType.Ftp
            Case "Smb"
                Return Device.Common.CEnumDefine.SendModeType.Smb
            Case "Fax"
                Return Device.Common.CEnumDefine.SendModeType.Fax
            Case "Box"
                Return Device.Common.CEnumDefine.SendModeType.Box
            Case "Ifax"
                Return Device.Common.CEnumDefine.SendModeType.Ifax
            Case "Abbr"
                Return Device.Common.CEnumDefine.SendModeType.Abbr
            Case "GroupAbbr"
                Return Device.Common.CEnumDefine.SendModeType.GroupAbbr
            Case "UniversalSend"
                Return Device.Common.CEnumDefine.SendModeType.UniversalSend
            Case "None"
                Return Device.Common.CEnumDefine.SendModeType.None
            Case ""
                Return Device.Common.CEnumDefine.SendModeType.NotRegistered
            Case "SipFax"
                Return Device.Common.CEnumDefine.SendModeType.SipFax
            Case "IPAddressFax"
                Return Device.Common.CEnumDefine.SendModeType.IPAddressFax
            Case "WebDav"
                Return Device.Common.CEnumDefine.SendModeType.WebDav
        End Select
    End Function

    '*****************************************
    '* Method - WhatIsMySendGroup
    '*****************************************
    Public Function WhatIsMySendGroup() As Device.Common.CEnumDefine.SendGroupType
        ' Only the exact text Scan or Fax selects a group. Anything else, including empty text, is
        ' DoNotCare.
        Select Case mySendConfiguration.SendGroup
            Case "Scan"
                Return Device.Common.CEnumDefine.SendGroupType.Scan
            Case "Fax"
                Return Device.Common.CEnumDefine.SendGroupType.Fax
            Case Else
                Return Device.Common.CEnumDefine.SendGroupType.DoNotCare
        End Select
    End Function

    '*****************************************
    '* Method - IsSendGroupScan
    '*****************************************
    Public Function IsSendGroupScan() As Boolean
        ' IsSendGroupScan and IsSendGroupFax both compare against WhatIsMySendGroup and share its
        ' exact-match rule, so at most one of them is True.
        If Me.WhatIsMySendGroup() = Device.Common.CEnumDefine.SendGroupType.Scan Then
            Return True
        Else
            Return False
        End If
    End Function

    '*****************************************
    '* Method - IsSendGroupFax
    '*****************************************
    Public Function IsSendGroupFax() As Boolean
        If Me.WhatIsMySendGroup() = Device.Common.CEnumDefine.SendGroupType.Fax Then
            Return True
        Else
            Return False
        End If
    End Function

    '*****************************************
    '* Method - WhatIsMyTargetModel
    '*****************************************
    Public Function WhatIsMyTargetModel() As Device.Common.CEnumDefine.TargetModelType
        ' Only Monochrome and Color are mapped. Any other value leaves the Select without a
        ' Return, so the function returns the enum's zero value.
        Select Case myFaxConfiguration.NetworkFaxMode.Model
            Case "Monochrome"
                Return Device.Common.CEnumDefine.TargetModelType.Monochrome
            Case "Color"
                Return Device.Common.CEnumDefine.TargetModelType.Color
        End Select
    End Function

    '*** DOC v3.3 Addition Start ***
    Private Shared m_PackageDataName As StringCollection
    ''' <summary>
    ''' The shared constructor fills the column-name list once, before the first instance is created
    ''' or any shared member is used. Position i in this list names column i of
    ''' GetPackageDataRecord: ProgramKeyNo heads the KeyNo path and SendGroup heads
    ''' SendConfiguration.SendGroup. A new column must therefore be added here and in targetPaths at
    ''' the same position.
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
        ' Destination columns for every send mode are always present, whatever SendMode holds, so
        ' each record has the same number of fields.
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
        ' Fax and internet-fax capability columns, in the same order as their FaxConfiguration
        ' paths.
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
        ' The enable settings are followed by the job-common image adjustments and the scan
        ' settings.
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
        ' Print stamp columns: the text stamp, date stamp, page stamp and header/footer stamp,
        ' each with its position adjustments.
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
        'GroundAdjustmentMode - Start
        m_PackageDataName.Add("GroundAdjustmentMode")
        'End
        'PageUnit - Start
        m_PackageDataName.Add("PageUnit")
        'End
        'DateStamp_CharacterType -start
        m_PackageDataName.Add("DateStamp_CharacterType")
        'End
        'PageStamp_CharacterType -Start
        m_PackageDataName.Add("PageStamp_CharacterType")
        'End
        'SearchablePdf - Start
        m_PackageDataName.Add("SearchablePdf_Enable")
        m_PackageDataName.Add("SearchablePdf_SelectLanguage")
        m_PackageDataName.Add("SearchablePdf_DirectionCorrectionSetting")
        'End
        'OutlinePdf - Start
        m_PackageDataName.Add("OutlinePdf")
        'End
        'EmailAtachemnet - Start
        m_PackageDataName.Add("EmailInfoAttachmentFileSetting")
        'End
        'PDF_A - Start
        m_PackageDataName.Add("PDF_A")
        'End
        'Liniaze - Start
        m_PackageDataName.Add("LinearizedPdf")
        'End
        'OfficeOpenXML - Start
        m_PackageDataName.Add("OfficeOpenXml_OcrEnable")
        m_PackageDataName.Add("OfficeOpenXml_SelectLanguage")
        m_PackageDataName.Add("OfficeOpenXml_DirectionCorrectionSetting")
        'End
        'WhitePaperRemoval - Start
        m_PackageDataName.Add("WhitePaperRemoval")
        'End
        'FaxResolution - Start
        m_PackageDataName.Add("FaxResolution")
        'End
        'ThinPaperOriginMode - Start
        m_PackageDataName.Add("ThinPaperOriginMode")
        'End
        'DespeckleOriginMode - Start
        m_PackageDataName.Add("DespeckleOriginMode")
        'End
        'SearchablePdfAutoFileName - Start
        m_PackageDataName.Add("SearchablePdfAutoFileName")
        'End
        'OfficeOpenXml OuputType - Start
        m_PackageDataName.Add("OfficeOpenXml_ OutputType")
        'End
        'PDFDigitalSignature - Start
        m_PackageDataName.Add("SignatureSetting_Signature")
        ' Last column. GetPackageHeader appends it without a trailing tab.
        m_PackageDataName.Add("SignatureSetting_EncryptionLevel")
        'End
    End Sub
    Public Shared Function GetPackageHeader() As String
        Dim header As New Text.StringBuilder

        ' Every name but the last is followed by a tab, and the last is appended alone, so a list
        ' A, B, C yields A, tab, B, tab, C with no trailing tab. The shared constructor always
        ' fills the list, so the index Count - 1 is valid.
        For i As Integer = 0 To m_PackageDataName.Count - 2
            header.Append(m_PackageDataName(i) & vbTab)
        Next
        header.Append(m_PackageDataName(m_PackageDataName.Count - 1))

        Return header.ToString()
    End Function

    ''' <summary>
    ''' Builds one tab-separated data line for this key, laid out to sit under the line from
    ''' GetPackageHeader.
    ''' </summary>
    Public Function GetPackageDataRecord() As String
        Dim output As New Text.StringBuilder
        Dim targetPath As String
        ' Dotted property paths resolved against this instance, one per column, in the exact order
        ' of the header names. The header names differ from the paths, so header and record match
        ' by position only.
        Dim targetPaths As String() = {"KeyNo", _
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

        ' The loop walks targetPaths by index so the test below can recognise the last column.
        For i As Integer = 0 To targetPaths.Length - 1
            targetPath = targetPaths(i)
            ' Whatever GetValueByPath returns for the path is appended as that column's value.
            output.Append(CDataUtility.GetValueByPath(Me, targetPath))
            ' A tab goes between values but not after the last one, matching GetPackageHeader's
            ' layout so both lines split into the same number of fields.
            If i <> targetPaths.Length - 1 Then
                output.Append(vbTab)
            End If
        Next

        Return output.ToString()
    End Function

    ''' <summary>
    ''' Four columns, matching the four fields written by GetSmimePackageDataRecord.
    ''' </summary>
    Public Shared Function GetSmimePackageHeader() As String

        Return "AddressType" & vbTab & _
               "AddressNo" & vbTab & _
               "CertSize" & vbTab & _
               "CertData"

    End Function

    Public Function GetSmimePackageDataRecord() As String
        Dim certSize As Integer = 0
        ' The certificate is held as hex text, read from the send configuration's address info.
        Dim certData As String = SendConfiguration.AddressInfo.CertificationData

        If Not SendConfiguration.AddressInfo.CertificationData Is Nothing Then
            ' Two hex characters make one byte, so a 6-character string gives 3. Length / 2 is
            ' floating-point division and Convert.ToInt32 rounds half to even, so an odd length of
            ' 7 gives 3.5 and becomes 4. Nothing leaves the size at 0.
            certSize = Convert.ToInt32(certData.Length / 2)
        End If

        ' The first column is the literal ProgramKey naming the address type. It is followed by
        ' the raw KeyNo (not the padded DispKeyNo), the byte count, and the certificate converted
        ' from hex by ConvertHexDataToMimeData.
        Return "ProgramKey" & vbTab & _
               KeyNo & vbTab & _
               CStr(certSize) & vbTab & _
               CDataUtility.ConvertHexDataToMimeData(certData)

    End Function
    '*** DOC v3.3 Addition End ***

    '*** DOC v5.0 Addtion Start
    Public Const LENGTH_NUMBER As Integer = 3
    '*** DOC v5.0 Addtion End
End Class
End Namespace
