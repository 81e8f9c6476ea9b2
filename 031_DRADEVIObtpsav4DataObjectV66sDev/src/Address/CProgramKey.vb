' Holds one program key: a numbered, named bundle of job, scan, print, send and fax configuration
' objects, plus a reference licence, a reference-authority switch and an edit state, shaped for
' XML serialization. Construction runs the field initializers, then SetDefault(False) resets the
' configuration objects in place, and then the licence and authority are set. Copy and Equals walk
' the same fields. The Is* and WhatIs* helpers read either the edit flag or values nested inside
' SendConfiguration and FaxConfiguration. For export, 176 column names and 176 dotted property
' paths are kept in step, and a separate pair of methods writes the S/MIME certificate as its own
' row.
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.Parameter

Namespace Address
    ''' <summary>
    ''' Serialized under the XML type name ProgramKey rather than the class name.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="ProgramKey")>
    Public Class CProgramKey

        ' --------------------------------------------------------------------------------------------------
        ' --- Constant Number
        ' --------------------------------------------------------------------------------------------------
        Public Const LENGTH_NUMBER As Integer = 3       ' The length of each number in the KeyNo.

        ' --------------------------------------------------------------------------------------------------
        ' --- Member Variable
        ' --------------------------------------------------------------------------------------------------
        Private myKeyNo As String = ""                                        ' Program:        [1-250]
        Private myName As String = ""
        ''' <summary>
        ''' Has no initializer; the constructor sets it to REFERAUTHORITY_ON after SetDefault, and
        ''' SetDefault never touches it.
        ''' </summary>
        Private myReferAuthority As String                                      ' Program Reference Prohibit
        ''' <summary>
        ''' A Boolean held as text; SetDefault writes CStr(False), the text False, and
        ''' IsEnableScanSetting converts it back with CBool.
        ''' </summary>
        Private myEnableScanSetting As String = ""
        Private myEnableCommunicationSetting As String = ""
        ''' <summary>
        ''' The five configuration objects are created by field initializers, which run before the
        ''' constructor body, so SetDefault can call SetDefault on each of them without a null
        ''' check.
        ''' </summary>
        Private myJobCommonConfiguration As New CJobCommonConfiguration         ' Job and Image adjust info
        Private myScanConfiguration As New CScanConfiguration                   ' Scan
        Private myPrintConfiguration As New CPrintConfiguration                 ' Print
        Private mySendConfiguration As New CSendConfiguration                   ' Send
        Private myFaxConfiguration As New CFaxConfiguration                     ' Fax

        ''' <summary>
        ''' Starts as NotRegistered; SetDefault(True) resets it to that value, while
        ''' SetDefault(False) leaves it alone.
        ''' </summary>
        Private myEditFlag As Device.Common.CEnumDefine.EEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>
        ''' Stays Nothing until the constructor body assigns a new CReferLicence, because SetDefault
        ''' runs first and does not touch it.
        ''' </summary>
        Private myReferLicence As CReferLicence

        ''' <summary>
        ''' Stored unpadded; DispKeyNo gives the three-digit display form, while the export and the
        ''' S/MIME row write this raw value.
        ''' </summary>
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
        ''' Holds the text On or Off; IsEnableReferAuthority is the Boolean view over it.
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
        ''' The text form of a Boolean; see IsEnableScanSetting for the conversion rules.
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
        ''' <summary>
        ''' The source of WhatIsMySendMode and WhatIsMySendGroup, through AddressInfo.SendMode and
        ''' SendGroup; assigning a new object changes what both return.
        ''' </summary>
        Public Property SendConfiguration() As CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal value As CSendConfiguration)
                mySendConfiguration = value
            End Set
        End Property
        ''' <summary>
        ''' Also the source of WhatIsMyTargetModel, through NetworkFaxMode.Model.
        ''' </summary>
        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal value As CFaxConfiguration)
                myFaxConfiguration = value
            End Set
        End Property
        ''' <summary>
        ''' Copied by Copy but not compared by Equals; IsEntry, IsEdited and IsError all read it.
        ''' </summary>
        Public Property EditFlag() As Device.Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As Device.Common.CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property
        ''' <summary>
        ''' Exported in columns 4 to 6 through UseReferLicence, ReferPossibleLevel and ReferGroupNo,
        ''' and compared in Equals.
        ''' </summary>
        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal value As CReferLicence)
                myReferLicence = value
            End Set
        End Property

        ' --------------------------------------------------------------------------------------------------
        ' --- Constructor
        ' --------------------------------------------------------------------------------------------------
        Public Sub New()
            ' Set Default Value
            SetDefault(False)
            ' Member Variable Set
            myReferLicence = New CReferLicence

            ' Assigned after SetDefault(False), which does not set it, so a new key starts with
            ' reference authority On and its own newly created licence.
            myReferAuthority = REFERAUTHORITY_ON
        End Sub


        ''' <summary>
        ''' IsEnableReferAuthority maps True and False to these exact texts, and its getter treats
        ''' anything but On as False.
        ''' </summary>
        Public Const REFERAUTHORITY_ON As String = "On"
        Public Const REFERAUTHORITY_OFF As String = "Off"
        ' --------------------------------------------------------------------------------------------------
        ' --- Copy Method
        ' --------------------------------------------------------------------------------------------------
        Public Function Copy() As CProgramKey
            ' The new instance's constructor first applies defaults, then all twelve fields are
            ' overwritten below, so the copy does not depend on those defaults.
            Dim cInfo As New CProgramKey
            With cInfo
                '''' Set KeyNo at value.
                .KeyNo = KeyNo

                '''' Set other Property
                .Name = Name
                ' EditFlag travels with the copy, although Equals ignores it.
                .EditFlag = EditFlag

                .EnableScanSetting = EnableScanSetting
                .EnableCommunicationSetting = EnableCommunicationSetting

                ' Each configuration object is duplicated through its own Copy instead of sharing
                ' the reference; strings are shared, since strings are immutable.
                .JobCommonConfiguration = Me.JobCommonConfiguration.Copy
                .ScanConfiguration = Me.ScanConfiguration.Copy
                .PrintConfiguration = Me.PrintConfiguration.Copy
                .SendConfiguration = Me.SendConfiguration.Copy
                .FaxConfiguration = Me.FaxConfiguration.Copy

                ' Requires a non-null ReferLicence, which the constructor always supplies.
                .ReferLicence = Me.ReferLicence.Copy

                .ReferAuthority = Me.ReferAuthority
            End With
            Return cInfo
        End Function

        ' --------------------------------------------------------------------------------------------------
        ' --- Equals Method
        ' --------------------------------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CProgramKey) As Boolean
            ' Returns False at the first difference. EditFlag is not compared, so a copy with
            ' another edit state still counts as equal. objInfo, and every compared string and
            ' object on this side, must be non-null, since members are called on them directly.
            With objInfo
                If Not KeyNo.Equals(.KeyNo) Then Return False

                If Not Name.Equals(.Name) Then Return False
                ' Only the two Enable settings compare case-insensitively, so True and true match;
                ' every other string comparison is ordinal and case-sensitive.
                If Not EnableScanSetting.ToLower.Equals(.EnableScanSetting.ToLower) Then Return False
                If Not EnableCommunicationSetting.ToLower.Equals(.EnableCommunicationSetting.ToLower) Then Return False

                ' Equality of the configuration objects and the licence is delegated to each
                ' object's own Equals.
                If Not JobCommonConfiguration.Equals(.JobCommonConfiguration) Then Return False

                If Not ScanConfiguration.Equals(.ScanConfiguration) Then Return False
                If Not PrintConfiguration.Equals(.PrintConfiguration) Then Return False
                If Not SendConfiguration.Equals(.SendConfiguration) Then Return False
                If Not FaxConfiguration.Equals(.FaxConfiguration) Then Return False

                If Not ReferLicence.Equals(.ReferLicence) Then Return False

                If Not ReferAuthority.Equals(.ReferAuthority) Then Return False
            End With

            Return True
        End Function

        ' --------------------------------------------------------------------------------------------------
        ' --- Set Default
        ' --------------------------------------------------------------------------------------------------
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit False, the key number and edit flag survive, so a slot keeps its number
            ' while its content is cleared. The constructor uses that mode because the field
            ' initializers have already set those two. ReferAuthority and ReferLicence are not
            ' reset here.
            With Me
                If (_DoInit = True) Then
                    .myKeyNo = ""
                    .myEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End If
                .myName = ""
                ' CStr(False) yields the text False, which the IsEnable properties turn back into
                ' False through CBool.
                .myEnableScanSetting = CStr(False)
                .myEnableCommunicationSetting = CStr(False)
                ' The configuration objects are reset in place, so code holding references to them
                ' sees the defaults too.
                .myJobCommonConfiguration.SetDefault()
                .myScanConfiguration.SetDefault()
                .mySendConfiguration.SetDefault()
                .myFaxConfiguration.SetDefault()
                .myPrintConfiguration.SetDefault()
            End With
        End Sub

        ' --------------------------------------------------------------------------------------------------
        ' --- Property for UI
        ' --------------------------------------------------------------------------------------------------
        ' ----- KeyNo (3keta) -----
        <System.Xml.Serialization.XmlIgnore>
        Public ReadOnly Property DispKeyNo() As String
            Get
                ' Pads numeric numbers to LENGTH_NUMBER digits: 5 becomes 005, 42 becomes 042 and
                ' 250 stays 250. Longer numbers are not truncated, and empty or non-numeric text
                ' gives an empty string.
                If IsNumeric(myKeyNo) Then
                    Return myKeyNo.PadLeft(LENGTH_NUMBER, "0"c)
                End If

                Return ""
            End Get
        End Property

        ''' <summary>
        ''' A Boolean view over the stored text, kept out of XML so only the string form is
        ''' serialized.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore>
        Public Property IsEnableCommunicationSetting() As Boolean
            Get
                ' CBool accepts True or False in any case, and numeric text such as 0 or 1. The
                ' constructor replaces the empty initial value with False, but any text CBool
                ' cannot parse raises InvalidCastException here.
                Return CBool(myEnableCommunicationSetting)
            End Get
            Set(ByVal value As Boolean)
                ' Writes the text True or False, the same form that SetDefault uses.
                myEnableCommunicationSetting = CStr(value)
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore>
        Public Property IsEnableScanSetting() As Boolean
            Get
                ' Follows the same conversion rules as IsEnableCommunicationSetting.
                Return CBool(myEnableScanSetting)
            End Get
            Set(ByVal value As Boolean)
                myEnableScanSetting = CStr(value)
            End Set
        End Property

        ' --------------------------------------------------------------------------------------------------
        ' --- Property for Options
        ' --------------------------------------------------------------------------------------------------
        Public Function IsEntry() As Boolean
            ' True only for Registered, Modified and Appended; Deleted has its own empty case and,
            ' like every other flag, falls through to False.
            Select Case (myEditFlag)
                Case Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case Device.Common.CEnumDefine.EEditFlag.Deleted
                Case Else
            End Select
            Return False
        End Function
        Public Function IsEdited() As Boolean
            Select Case (myEditFlag)
                ' Deleted counts as edited here even though IsEntry returns False for it, while
                ' Registered is the reverse.
                Case Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
            End Select
            Return False
        End Function
        Public Function IsError() As Boolean
            Select Case (myEditFlag)
                ' True only for the two error flags; no flag is both an error and an entry, so
                ' IsExist combines the two sets.
                Case Device.Common.CEnumDefine.EEditFlag.OnError, Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function
        Public Function IsExist() As Boolean
            ' Or evaluates both calls, but both only read myEditFlag, so the result matches
            ' OrElse.
            Return IsEntry() Or IsError()
        End Function

        <System.Xml.Serialization.XmlIgnore>
        Public Property IsEnableReferAuthority() As Boolean
            Get
                ' The compare is exact and case-sensitive, so on, an empty string or Nothing all
                ' read as False.
                If myReferAuthority = REFERAUTHORITY_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myReferAuthority = REFERAUTHORITY_ON
                Else
                    myReferAuthority = REFERAUTHORITY_OFF
                End If

            End Set
        End Property

        ' --------------------------------------------------------------------------------------------------
        ' --- Property for Option (SendMode, SendGroup)
        ' --------------------------------------------------------------------------------------------------
        Public Function WhatIsMySendMode() As Device.Common.CEnumDefine.SendModeType

            ' The send mode comes from the nested SendConfiguration.AddressInfo rather than from a
            ' field of this class, so both objects must be non-null.
            Dim sSendMode As String = Me.mySendConfiguration.AddressInfo.SendMode

            ' The match is exact and case-sensitive. Under VB string comparison, a Nothing
            ' SendMode equals the empty string and maps to NotRegistered. Unknown text such as
            ' email leaves the Select without a Return, so the function yields the default value
            ' of SendModeType.
            Select Case sSendMode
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

        Public Function WhatIsMySendGroup() As Device.Common.CEnumDefine.SendGroupType

            ' The group is read from SendConfiguration, not from any field of this class.
            Dim sSendGroup As String = Me.mySendConfiguration.SendGroup

            ' An exact match on Scan or Fax; anything else, including empty text or Nothing, is
            ' DoNotCare.
            Select Case sSendGroup
                Case "Scan"
                    Return Device.Common.CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    Return Device.Common.CEnumDefine.SendGroupType.Fax
                Case Else
                    Return Device.Common.CEnumDefine.SendGroupType.DoNotCare
            End Select

        End Function

        Public Function IsSendGroupScan() As Boolean
            ' Compares the enum result, so the same case-sensitive text rules apply: only the
            ' exact text Scan gives True.
            If WhatIsMySendGroup() = Device.Common.CEnumDefine.SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsSendGroupFax() As Boolean
            ' Only the exact text Fax in SendConfiguration.SendGroup gives True.
            If WhatIsMySendGroup() = Device.Common.CEnumDefine.SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function WhatIsMyTargetModel() As Device.Common.CEnumDefine.TargetModelType

            ' The target model comes from the fax settings in
            ' FaxConfiguration.NetworkFaxMode.Model, which must be reachable without a Nothing
            ' along the way.
            Dim sTargetModel As String = Me.myFaxConfiguration.NetworkFaxMode.Model

            ' Any text other than the two model names takes the empty Case Else, so the function
            ' returns the default value of TargetModelType.
            Select Case sTargetModel
                Case "Monochrome"
                    Return Device.Common.CEnumDefine.TargetModelType.Monochrome
                Case "Color"
                    Return Device.Common.CEnumDefine.TargetModelType.Color
                Case Else

            End Select

        End Function

        '----- PackageDataName Collection-----
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection = New System.Collections.Specialized.StringCollection

        ''' <summary>
        ''' The field initializer creates the empty collection before this shared constructor runs,
        ''' and this body fills it once, before the type is first used. The 176 names are the export
        ''' columns, matched index for index with sXmlPath in GetPackageDataRecord: name 0,
        ''' ProgramKeyNo, pairs with path KeyNo, and name 175 with SignatureSetting.EncryptionLevel.
        ''' A new column must be added at the same position in both lists.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName.Add("ProgramKeyNo")
            m_PackageDataName.Add("Name")
            m_PackageDataName.Add("SendGroup")
            m_PackageDataName.Add("SendMode")
            ' Unlike the CGroupAbbr export, ReferPossibleLevel comes before ReferGroupNo here,
            ' matching paths 5 and 6.
            m_PackageDataName.Add("UseReferLicence")
            m_PackageDataName.Add("ReferPossibleLevel")
            m_PackageDataName.Add("ReferGroupNo")
            ' Columns 7 to 29 are the per-mode address fields (email, FTP, SMB, box, fax, Internet
            ' fax, SIP fax and IP-address fax), followed by AbbrNo, GroupAbbrNo and SmimeData.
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
            ' Column names are written verbatim, embedded spaces included, so a reader that
            ' matches columns by name needs these exact strings.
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
            m_PackageDataName.Add("Resol200_100")  'CH01
            m_PackageDataName.Add("Resol200_200")
            m_PackageDataName.Add("Resol400_400")  'CH01
            m_PackageDataName.Add("Resol600_600")  'CH01
            m_PackageDataName.Add("FaxOriginalWidth1")
            m_PackageDataName.Add("FaxOriginalWidth2")  'CH07
            m_PackageDataName.Add("FaxOriginalWidth3")  'CH07
            m_PackageDataName.Add("Compression_Mh")
            m_PackageDataName.Add("Compression_Mr")
            m_PackageDataName.Add("Compression_Mmr")
            m_PackageDataName.Add("EnableScanSetting")
            m_PackageDataName.Add("EnableCommunicationSetting")
            ' Columns 51 to 58 come from JobCommonConfiguration and columns 59 to 91 from
            ' ScanConfiguration, matching paths 51 to 91.
            m_PackageDataName.Add("JobName")
            m_PackageDataName.Add("ColorInfoAuto")
            m_PackageDataName.Add("ColorInfoMode")
            m_PackageDataName.Add("AutoExpo")
            m_PackageDataName.Add("Brightness")
            m_PackageDataName.Add("Density")
            m_PackageDataName.Add("MonochromeDensity")
            m_PackageDataName.Add("BackGroundDensity")                  'CH09
            m_PackageDataName.Add("DuplexMode")
            m_PackageDataName.Add("CoverAndDuplex")                     'CH01
            m_PackageDataName.Add("DividedReading")
            m_PackageDataName.Add("Thick")
            m_PackageDataName.Add("NoImageAreaErase")
            m_PackageDataName.Add("FullRangeImage")
            m_PackageDataName.Add("DoneStamp")
            m_PackageDataName.Add("OriginalOrientation")        'CH02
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
            ' Columns 92 to 133 are the stamp, date-stamp, page-stamp and header-footer settings
            ' under PrintConfiguration.TextPrintInfo.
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
            m_PackageDataName.Add("PageStamp_CharacterPoint")            '13460
            m_PackageDataName.Add("HeaderFooterStamp_Enable")
            m_PackageDataName.Add("HeaderFooterStamp_HeaderFooterID")
            ' Columns 134 to 137 are the notification and email-info settings, and 138 to 144 the
            ' fax send options, including the timer hour and minute.
            m_PackageDataName.Add("Notification")
            m_PackageDataName.Add("EmailModeTo")
            m_PackageDataName.Add("EmailInfoSubjectNo")          'CH06
            m_PackageDataName.Add("EmailInfoContentsNo")          'CH06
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
            ' The JPEG compression columns at 152 and 153 sit apart from the other compression
            ' columns at 46 to 48; only position decides which path feeds each column.
            m_PackageDataName.Add("Compression_JpegColor")
            m_PackageDataName.Add("Compression_JpegGray")
            m_PackageDataName.Add("GroundAdjustmentMode")
            m_PackageDataName.Add("PageUnit")
            m_PackageDataName.Add("DateStamp_CharacterType")
            m_PackageDataName.Add("PageStamp_CharacterType")               '13460
            m_PackageDataName.Add("SearchablePdf_Enable")
            m_PackageDataName.Add("SearchablePdf_SelectLanguage")
            m_PackageDataName.Add("SearchablePdf_DirectionCorrectionSetting")
            m_PackageDataName.Add("OutlinePdf")                       ' GDC4 add
            m_PackageDataName.Add("EmailInfoAttachmentFileSetting")                       'GDC4 add
            m_PackageDataName.Add("PDF_A")                       ' GDC4 add
            m_PackageDataName.Add("LinearizedPdf")                   ' GDC4 add
            m_PackageDataName.Add("OfficeOpenXml_OcrEnable")                   ' GDC4 add
            m_PackageDataName.Add("OfficeOpenXml_SelectLanguage")              ' GDC4 add
            m_PackageDataName.Add("OfficeOpenXml_DirectionCorrectionSetting")           ' GDC4 add
            m_PackageDataName.Add("WhitePaperRemoval")          'Response Enhancement
            m_PackageDataName.Add("FaxResolution")
            m_PackageDataName.Add("ThinPaperOriginMode")                '16057
            m_PackageDataName.Add("DespeckleOriginMode")                '16074
            m_PackageDataName.Add("SearchablePdfAutoFileName")    'TSD_ServiceV7_No5415
            m_PackageDataName.Add("OfficeOpenXml_ OutputType")    'TSD_ServiceV8_No5837
            m_PackageDataName.Add("SignatureSetting_Signature")
            m_PackageDataName.Add("SignatureSetting_EncryptionLevel")
        End Sub

        ''' <summary>
        ''' Joins the names with tabs and no trailing tab. Reading the item at Count - 1 needs a
        ''' non-empty list, which the shared constructor supplies.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim sTempBuf As New System.Text.StringBuilder

            For i As Integer = 0 To m_PackageDataName.Count - 2
                sTempBuf.Append(m_PackageDataName.Item(i) & vbTab)
            Next
            sTempBuf.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return sTempBuf.ToString
        End Function

        ''' <summary>
        ''' Produces one tab-separated row that lines up with GetPackageHeader. Each sXmlPath entry
        ''' is a dotted property path starting at this object, resolved by
        ''' CDataUtility.GetValueByPath, and appended in array order.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim sTempBuf As New System.Text.StringBuilder
            ' VB array bounds are inclusive, so (175) gives 176 slots, one per header name; adding
            ' a column means raising this bound and filling the new index.
            Dim sXmlPath(175) As String
            Dim s_temp As String
            ' Path 0 reads KeyNo, which is exported under the header name ProgramKeyNo, unpadded.
            sXmlPath(0) = "KeyNo"
            sXmlPath(1) = "Name"
            ' Paths mix the five configuration objects freely; their order follows the header
            ' list, not the object tree.
            sXmlPath(2) = "SendConfiguration.SendGroup"
            sXmlPath(3) = "SendConfiguration.AddressInfo.SendMode"
            sXmlPath(4) = "ReferLicence.UseReferLicence"
            sXmlPath(5) = "ReferLicence.ReferPossibleLevel"
            sXmlPath(6) = "ReferLicence.ReferGroupNo"
            sXmlPath(7) = "SendConfiguration.AddressInfo.EmailMode.ToInfo"
            sXmlPath(8) = "SendConfiguration.AddressInfo.FtpServerMode.User"
            sXmlPath(9) = "SendConfiguration.AddressInfo.FtpServerMode.Password"
            sXmlPath(10) = "SendConfiguration.AddressInfo.FtpServerMode.Folder"
            sXmlPath(11) = "SendConfiguration.AddressInfo.FtpServerMode.Address"
            sXmlPath(12) = "SendConfiguration.AddressInfo.FtpServerMode.PortNo"
            sXmlPath(13) = "SendConfiguration.AddressInfo.FtpServerMode.Proxy"
            sXmlPath(14) = "SendConfiguration.AddressInfo.FtpServerMode.Anonymous"
            sXmlPath(15) = "SendConfiguration.AddressInfo.FtpServerMode.Passive"
            sXmlPath(16) = "SendConfiguration.AddressInfo.SmbMode.Host"
            sXmlPath(17) = "SendConfiguration.AddressInfo.SmbMode.User"
            sXmlPath(18) = "SendConfiguration.AddressInfo.SmbMode.Password"
            sXmlPath(19) = "SendConfiguration.AddressInfo.SmbMode.Folder"
            sXmlPath(20) = "SendConfiguration.AddressInfo.BoxMode.Name"
            sXmlPath(21) = "SendConfiguration.AddressInfo.BoxMode.BoxID"
            sXmlPath(22) = "SendConfiguration.AddressInfo.FaxMode.PhoneNumber"
            sXmlPath(23) = "SendConfiguration.AddressInfo.IfaxMode.ToInfo"
            sXmlPath(24) = "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber"
            sXmlPath(25) = "SendConfiguration.AddressInfo.IPAddressFaxMode.Host"                    'CH10
            sXmlPath(26) = "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo"                  'CH10
            sXmlPath(27) = "SendConfiguration.AddressInfo.AbbrNo"
            sXmlPath(28) = "SendConfiguration.AddressInfo.GroupAbbrNo"
            sXmlPath(29) = "SendConfiguration.AddressInfo.SmimeData"
            ' Paths 30 to 48 read the fax configuration: common fax options, the network fax model
            ' and the Internet fax capability settings.
            sXmlPath(30) = "FaxConfiguration.FaxCommonMode.FaxCapability"
            sXmlPath(31) = "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo"
            sXmlPath(32) = "FaxConfiguration.FaxCommonMode.CommLine.CommLine"
            sXmlPath(33) = "FaxConfiguration.FaxCommonMode.Overseas"
            sXmlPath(34) = "FaxConfiguration.FaxCommonMode.Ecm"
            sXmlPath(35) = "FaxConfiguration.FaxCommonMode.V34Modem"                'CH03(s)
            sXmlPath(36) = "FaxConfiguration.FaxCommonMode.Check"
            sXmlPath(37) = "FaxConfiguration.NetworkFaxMode.Model"
            sXmlPath(38) = "FaxConfiguration.IfaxMode.Capability.IfaxCapability"
            sXmlPath(39) = "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100"
            sXmlPath(40) = "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200"
            sXmlPath(41) = "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400"       'CH01
            sXmlPath(42) = "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600"       'CH01
            sXmlPath(43) = "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1"
            sXmlPath(44) = "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2"       'CH07
            sXmlPath(45) = "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3"       'CH07
            sXmlPath(46) = "FaxConfiguration.IfaxMode.Capability.Compression.Mh"
            sXmlPath(47) = "FaxConfiguration.IfaxMode.Capability.Compression.Mr"
            sXmlPath(48) = "FaxConfiguration.IfaxMode.Capability.Compression.Mmr"
            ' Paths 49 and 50 name the stored string properties, not the IsEnable Boolean views.
            sXmlPath(49) = "EnableScanSetting"
            sXmlPath(50) = "EnableCommunicationSetting"
            sXmlPath(51) = "JobCommonConfiguration.JobInfo.JobName"
            sXmlPath(52) = "JobCommonConfiguration.ColorInfo.AutoInfo"
            sXmlPath(53) = "JobCommonConfiguration.ColorInfo.Mode"
            sXmlPath(54) = "JobCommonConfiguration.ImageAdjust.AutoExpo"
            sXmlPath(55) = "JobCommonConfiguration.ImageAdjust.Brightness"
            sXmlPath(56) = "JobCommonConfiguration.ImageAdjust.Density"
            sXmlPath(57) = "JobCommonConfiguration.ImageAdjust.MonochromeDensity"
            sXmlPath(58) = "JobCommonConfiguration.ImageAdjust.BackGroundDensity"               'CH09
            sXmlPath(59) = "ScanConfiguration.DuplexMode"
            sXmlPath(60) = "ScanConfiguration.CoverAndDuplex"                                   'CH01
            sXmlPath(61) = "ScanConfiguration.DividedReading"
            sXmlPath(62) = "ScanConfiguration.Thick"
            sXmlPath(63) = "ScanConfiguration.NoImageAreaErase"
            sXmlPath(64) = "ScanConfiguration.FullRangeImage"
            sXmlPath(65) = "ScanConfiguration.DoneStamp"
            sXmlPath(66) = "ScanConfiguration.OriginalOrientation.Direction"                    'CH02
            sXmlPath(67) = "ScanConfiguration.OriginalImage.Type"
            sXmlPath(68) = "ScanConfiguration.OriginalSize.AutoInfo"
            sXmlPath(69) = "ScanConfiguration.OriginalSize.SizeCode"
            sXmlPath(70) = "ScanConfiguration.OriginalSize.Dimension.X"
            sXmlPath(71) = "ScanConfiguration.OriginalSize.Dimension.Y"
            sXmlPath(72) = "ScanConfiguration.OriginalSize.FeedDirection"
            sXmlPath(73) = "ScanConfiguration.SpecialOriginModeType"
            sXmlPath(74) = "ScanConfiguration.Resolution.Type"
            sXmlPath(75) = "ScanConfiguration.FileFormat"
            sXmlPath(76) = "ScanConfiguration.PdfMergeType"
            sXmlPath(77) = "ScanConfiguration.OutputPageMode"
            sXmlPath(78) = "ScanConfiguration.Zoom.AutoInfo"
            sXmlPath(79) = "ScanConfiguration.Zoom.XYZoom.X"
            sXmlPath(80) = "ScanConfiguration.Zoom.XYZoom.Y"
            sXmlPath(81) = "ScanConfiguration.OriginalErase.FrameErase"
            sXmlPath(82) = "ScanConfiguration.OriginalErase.Center"
            sXmlPath(83) = "ScanConfiguration.OriginalErase.Top"
            sXmlPath(84) = "ScanConfiguration.OriginalErase.Bottom"
            sXmlPath(85) = "ScanConfiguration.OriginalErase.Right"
            sXmlPath(86) = "ScanConfiguration.OriginalErase.Left"
            sXmlPath(87) = "ScanConfiguration.Bind.AutoInfo"
            sXmlPath(88) = "ScanConfiguration.Bind.Direction"
            sXmlPath(89) = "ScanConfiguration.BookCopy.Enable"
            sXmlPath(90) = "ScanConfiguration.BookCopy.BookCopyType"
            sXmlPath(91) = "ScanConfiguration.BookCopy.Bind"
            ' Paths 92 to 133 read PrintConfiguration.TextPrintInfo. Stamp, DateStamp and
            ' PageStamp repeat the same Horizontal and Vertical adjustment layout, so a misplaced
            ' entry shifts every later column.
            sXmlPath(92) = "PrintConfiguration.TextPrintInfo.Stamp.Enable"
            sXmlPath(93) = "PrintConfiguration.TextPrintInfo.Stamp.Only1stPage"
            sXmlPath(94) = "PrintConfiguration.TextPrintInfo.Stamp.TypeSelect"
            sXmlPath(95) = "PrintConfiguration.TextPrintInfo.Stamp.Type"
            sXmlPath(96) = "PrintConfiguration.TextPrintInfo.Stamp.DownloadFileID"
            sXmlPath(97) = "PrintConfiguration.TextPrintInfo.Stamp.Position"
            sXmlPath(98) = "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Enable"
            sXmlPath(99) = "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Direction"
            sXmlPath(100) = "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Value"
            sXmlPath(101) = "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Enable"
            sXmlPath(102) = "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Direction"
            sXmlPath(103) = "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Value"
            sXmlPath(104) = "PrintConfiguration.TextPrintInfo.Stamp.CharacterSize"            'CH04
            sXmlPath(105) = "PrintConfiguration.TextPrintInfo.Stamp.Color"
            sXmlPath(106) = "PrintConfiguration.TextPrintInfo.DateStamp.Enable"
            sXmlPath(107) = "PrintConfiguration.TextPrintInfo.DateStamp.Only1stPage"
            sXmlPath(108) = "PrintConfiguration.TextPrintInfo.DateStamp.DateType"
            sXmlPath(109) = "PrintConfiguration.TextPrintInfo.DateStamp.TimeType"
            sXmlPath(110) = "PrintConfiguration.TextPrintInfo.DateStamp.CharacterPoint"
            sXmlPath(111) = "PrintConfiguration.TextPrintInfo.DateStamp.Position"
            sXmlPath(112) = "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Enable"
            sXmlPath(113) = "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Direction"
            sXmlPath(114) = "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Value"
            sXmlPath(115) = "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Enable"
            sXmlPath(116) = "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Direction"
            sXmlPath(117) = "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Value"
            sXmlPath(118) = "PrintConfiguration.TextPrintInfo.DateStamp.Color"
            sXmlPath(119) = "PrintConfiguration.TextPrintInfo.PageStamp.Enable"
            sXmlPath(120) = "PrintConfiguration.TextPrintInfo.PageStamp.Type"
            sXmlPath(121) = "PrintConfiguration.TextPrintInfo.PageStamp.StartPage"
            sXmlPath(122) = "PrintConfiguration.TextPrintInfo.PageStamp.StartChapter"
            sXmlPath(123) = "PrintConfiguration.TextPrintInfo.PageStamp.Position"
            sXmlPath(124) = "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Enable"
            sXmlPath(125) = "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Direction"
            sXmlPath(126) = "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Value"
            sXmlPath(127) = "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Enable"
            sXmlPath(128) = "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Direction"
            sXmlPath(129) = "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Value"
            sXmlPath(130) = "PrintConfiguration.TextPrintInfo.PageStamp.Color"
            sXmlPath(131) = "PrintConfiguration.TextPrintInfo.PageStamp.CharacterPoint"               '13460
            sXmlPath(132) = "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable"
            sXmlPath(133) = "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID"
            sXmlPath(134) = "SendConfiguration.NotificationMode.Notification"           'CH06
            sXmlPath(135) = "SendConfiguration.NotificationMode.EmailMode.ToInfo"       'CH06
            sXmlPath(136) = "SendConfiguration.EmailInfo.SubjectNo"                     'CH06
            sXmlPath(137) = "SendConfiguration.EmailInfo.ContentsNo"                    'CH06
            sXmlPath(138) = "FaxConfiguration.FaxSendMode.FCode"
            sXmlPath(139) = "FaxConfiguration.FaxSendMode.TxSUB"
            sXmlPath(140) = "FaxConfiguration.FaxSendMode.PasswordSend"
            sXmlPath(141) = "FaxConfiguration.FaxSendMode.TxPWD"
            sXmlPath(142) = "FaxConfiguration.FaxSendMode.Timer.Enable"
            sXmlPath(143) = "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour"
            sXmlPath(144) = "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute"
            sXmlPath(145) = "SendConfiguration.AddressInfo.WebDavMode.User"
            sXmlPath(146) = "SendConfiguration.AddressInfo.WebDavMode.Password"
            sXmlPath(147) = "SendConfiguration.AddressInfo.WebDavMode.Folder"
            sXmlPath(148) = "SendConfiguration.AddressInfo.WebDavMode.Address"
            sXmlPath(149) = "SendConfiguration.AddressInfo.WebDavMode.PortNo"
            sXmlPath(150) = "SendConfiguration.AddressInfo.WebDavMode.Proxy"
            sXmlPath(151) = "SendConfiguration.AddressInfo.WebDavMode.Ssl"
            sXmlPath(152) = "FaxConfiguration.IfaxMode.Capability.Compression.JpegColor"
            sXmlPath(153) = "FaxConfiguration.IfaxMode.Capability.Compression.JpegGray"
            sXmlPath(154) = "JobCommonConfiguration.ImageAdjust.GroundAdjustmentMode"       'CH05
            sXmlPath(155) = "ScanConfiguration.PageUnit"                                    'CH06
            sXmlPath(156) = "PrintConfiguration.TextPrintInfo.DateStamp.CharacterType"      'CH06
            sXmlPath(157) = "PrintConfiguration.TextPrintInfo.PageStamp.CharacterType"      'CH06
            ' Paths 158 to 175 read the later scan options. Each must stay aligned with header
            ' names 158 to 175, for example path 173, OfficeOpenXml.OutputType, with the column
            ' OfficeOpenXml_ OutputType.
            sXmlPath(158) = "ScanConfiguration.SearchablePdf.Enable"
            sXmlPath(159) = "ScanConfiguration.SearchablePdf.SelectLanguage"
            sXmlPath(160) = "ScanConfiguration.SearchablePdf.DirectionCorrectionSetting"
            sXmlPath(161) = "ScanConfiguration.OutlinePdf"                   'CH11(S)
            sXmlPath(162) = "SendConfiguration.EmailInfo.AttachmentFileSetting"                    'CH11(E)
            sXmlPath(163) = "ScanConfiguration.Pdf_A"
            sXmlPath(164) = "ScanConfiguration.LinearizedPdf"
            sXmlPath(165) = "ScanConfiguration.OfficeOpenXml.OcrEnable"
            sXmlPath(166) = "ScanConfiguration.OfficeOpenXml.SelectLanguage"
            sXmlPath(167) = "ScanConfiguration.OfficeOpenXml.DirectionCorrectionSetting"
            sXmlPath(168) = "ScanConfiguration.WhitePaperRemoval"                   'Response Enhancement for V4R0
            sXmlPath(169) = "ScanConfiguration.FaxResolution.Type"
            sXmlPath(170) = "ScanConfiguration.ThinPaperOriginMode"
            sXmlPath(171) = "ScanConfiguration.DespeckleOriginMode"
            sXmlPath(172) = "ScanConfiguration.SearchablePdf.SearchablePdfAutoFileName"     'TSD_ServiceV7_No5415
            sXmlPath(173) = "ScanConfiguration.OfficeOpenXml.OutputType"    'TSD_ServiceV8_No5837
            sXmlPath(174) = "ScanConfiguration.SignatureSetting.Signature"
            sXmlPath(175) = "ScanConfiguration.SignatureSetting.EncryptionLevel"

            ' The loop bound comes from the array length, so all 176 slots are visited, giving 176
            ' values separated by 175 tabs.
            For i As Integer = 0 To sXmlPath.Length - 1
                s_temp = sXmlPath(i)
                sTempBuf.Append(DataObjectUtility.CDataUtility.GetValueByPath(Me, s_temp))
                ' Add \t if it is not last.
                If i <> sXmlPath.Length - 1 Then
                    sTempBuf.Append(vbTab)
                End If
            Next
            Return sTempBuf.ToString
        End Function

        ''' <summary>
        ''' A four-column header for the certificate export, matching the four values written by
        ''' GetSmimePackageDataRecord.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader() As String
            Return "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
        End Function

        ''' <summary>
        ''' Writes one row naming this key and its certificate, for use under GetSmimePackageHeader.
        ''' </summary>
        Public Function GetSmimePackageDataRecord() As String
            ' Stays 0 when the certificate text is Nothing, so the size column then reads 0.
            Dim nDataSize As Integer = 0
            Dim sCertData As String = Me.SendConfiguration.AddressInfo.CertificationData
            If Not Me.SendConfiguration.AddressInfo.CertificationData Is Nothing Then
                ' The certificate is held as hex text, two characters per byte, so the size is
                ' half its length: 0A1B2C gives 3. Convert.ToInt32 rounds halves to even, so an
                ' odd length of 5 gives 2.
                nDataSize = Convert.ToInt32(sCertData.Length / 2)
            End If

            ' The row holds the literal ProgramKey, the key number as stored (not zero-padded),
            ' the byte count, and the certificate converted from hex by
            ' CDataUtility.ConvertHexDataToMimeData.
            Return "ProgramKey" & vbTab & Me.KeyNo & vbTab & nDataSize & vbTab & DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(sCertData)
        End Function

    End Class
End Namespace
