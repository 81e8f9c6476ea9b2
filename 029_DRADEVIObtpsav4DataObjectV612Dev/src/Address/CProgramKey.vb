' Holds one program key record: its number and name, two on/off flags stored as text, one
' configuration object each for job-common, scan, print, send and fax settings, a refer-licence
' object, and an edit flag. The constructor creates every sub-object and then calls SetDefault,
' and Copy and Equals walk the same members, handing each sub-object to its own Copy or Equals.
' Boolean wrapper properties marked XmlIgnore convert to and from the stored strings, so XML
' serialization writes only the string forms. Select-based helpers map the edit flag, send mode,
' send group and fax model text onto enums. For export, a shared constructor fills the header
' names once, GetPackageDataRecord emits values for a parallel list of property paths in the same
' order, and the S/MIME pair builds a separate four-column header and record.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectUtility

Namespace Address
    ''' <summary>
    ''' ProgramKey Information
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="ProgramKey")>
    Public Class CProgramKey

#Region "Fields"

        ''' <summary>
        ''' Key number held as text. DispKeyNo pads it only when IsNumeric accepts it, while Copy,
        ''' Equals and the S/MIME record use the raw string.
        ''' </summary>
        Private myKeyNo As String
        ''' <summary>
        ''' Display name, reset to an empty string by every SetDefault call whatever flag is passed.
        ''' </summary>
        Private myName As String
        ''' <summary>
        ''' Expected to hold REFERAUTHORITY_ON or REFERAUTHORITY_OFF. IsEnableReferAuthority writes
        ''' only those two, but the plain ReferAuthority setter stores any text, and any value other
        ''' than the On constant reads back as False through the Boolean wrapper.
        ''' </summary>
        Private myReferAuthority As String
        ''' <summary>
        ''' Boolean kept in its string form so it serializes as text. SetDefault stores CStr(False),
        ''' and IsEnableScanSetting converts back with CBool, so the text must stay in a form CBool
        ''' accepts.
        ''' </summary>
        Private myEnableScanSetting As String
        ''' <summary>
        ''' Same string-encoded Boolean scheme as myEnableScanSetting, read and written through
        ''' IsEnableCommunicationSetting.
        ''' </summary>
        Private myEnableCommunicationSetting As String
        ''' <summary>
        ''' Created in the constructor before SetDefault runs, because SetDefault calls SetDefault
        ''' on this object and would throw on Nothing. Copy and Equals also call into it without
        ''' checks.
        ''' </summary>
        Private myJobCommonConfiguration As CJobCommonConfiguration
        ''' <summary>
        ''' Like the other configuration fields, it is created ahead of SetDefault and is
        ''' dereferenced directly by Copy, Equals and SetDefault.
        ''' </summary>
        Private myScanConfiguration As CScanConfiguration
        Private myPrintConfiguration As CPrintConfiguration
        ''' <summary>
        ''' WhatIsMySendMode reads AddressInfo.SendMode and WhatIsMySendGroup reads SendGroup from
        ''' this object. The S/MIME record takes its certificate text from the same address info.
        ''' </summary>
        Private mySendConfiguration As CSendConfiguration
        ''' <summary>
        ''' WhatIsMyTargetModel reads NetworkFaxMode.Model from this object.
        ''' </summary>
        Private myFaxConfiguration As CFaxConfiguration
        ''' <summary>
        ''' Edit state of the record. It starts at NotRegistered, is reset only when SetDefault gets
        ''' True, and drives IsEntry, IsEdited, IsError and IsExist. Copy carries it over, but
        ''' Equals does not compare it.
        ''' </summary>
        Private myEditFlag As EEditFlag

        ''' <summary>
        ''' Created after SetDefault in the constructor. SetDefault never touches it, so a reset
        ''' keeps the refer-licence settings, while Copy and Equals both include it.
        ''' </summary>
        Private myReferLicence As CReferLicence

#End Region

#Region "Constant"

        ''' <summary>Length of KeyNo</summary>
        Public Const LENGTH_NUMBER As Integer = 3

        ''' <summary>
        ''' Text stored in myReferAuthority when the authority is on. The constructor uses it as the
        ''' default, so a new key reads IsEnableReferAuthority as True.
        ''' </summary>
        Public Const REFERAUTHORITY_ON As String = "On"
        ''' <summary>
        ''' Text stored when IsEnableReferAuthority is set to False. The getter tests only against
        ''' REFERAUTHORITY_ON, so this value and any other text both read as False.
        ''' </summary>
        Public Const REFERAUTHORITY_OFF As String = "Off"

#End Region

#Region "<Properties of Parameters>"

        ''' <summary>ProgramKey No</summary>
        Public Property KeyNo() As String
            Set(value As String)
                ' Stored unchecked. A Nothing key makes Equals throw at KeyNo.Equals, while
                ' DispKeyNo returns an empty string because IsNumeric rejects Nothing.
                myKeyNo = value
            End Set
            Get
                Return myKeyNo
            End Get
        End Property
        ''' <summary>Name of ProgramKey</summary>
        Public Property Name() As String
            Set(value As String)
                myName = value
            End Set
            Get
                Return myName
            End Get
        End Property
        ''' <summary>ReferAuthority On/Off</summary>
        Public Property ReferAuthority() As String
            Set(value As String)
                myReferAuthority = value
            End Set
            Get
                Return myReferAuthority
            End Get
        End Property
        ''' <summary>
        ''' Raw string behind IsEnableScanSetting. Because this property is public, read/write and
        ''' not ignored, it is the member XML serialization writes. The package record reads it
        ''' through the path "EnableScanSetting".
        ''' </summary>
        Public Property EnableScanSetting() As String
            Set(value As String)
                myEnableScanSetting = value
            End Set
            Get
                Return myEnableScanSetting
            End Get
        End Property
        ''' <summary>
        ''' Raw text behind IsEnableCommunicationSetting. Equals compares it case-insensitively, and
        ''' the package record reads it through the path "EnableCommunicationSetting".
        ''' </summary>
        Public Property EnableCommunicationSetting() As String
            Set(value As String)
                myEnableCommunicationSetting = value
            End Set
            Get
                Return myEnableCommunicationSetting
            End Get
        End Property
        ''' <summary>
        ''' Replacing this object with Nothing makes Copy, Equals and SetDefault throw
        ''' NullReferenceException, because they call into it without checks. The same holds for the
        ''' scan, print, send and fax configuration properties below.
        ''' </summary>
        Public Property JobCommonConfiguration() As CJobCommonConfiguration
            Set(value As CJobCommonConfiguration)
                myJobCommonConfiguration = value
            End Set
            Get
                Return myJobCommonConfiguration
            End Get
        End Property
        ''' <summary>ScanConfiguration object</summary>
        Public Property ScanConfiguration() As CScanConfiguration
            Set(value As CScanConfiguration)
                myScanConfiguration = value
            End Set
            Get
                Return myScanConfiguration
            End Get
        End Property
        ''' <summary>PrintConfiguration object</summary>
        Public Property PrintConfiguration() As CPrintConfiguration
            Set(value As CPrintConfiguration)
                myPrintConfiguration = value
            End Set
            Get
                Return myPrintConfiguration
            End Get
        End Property
        ''' <summary>SendConfiguration object</summary>
        Public Property SendConfiguration() As CSendConfiguration
            Set(value As CSendConfiguration)
                ' WhatIsMySendMode, WhatIsMySendGroup and GetSmimePackageDataRecord all read
                ' through the object set here, so replacing it changes what all three report.
                mySendConfiguration = value
            End Set
            Get
                Return mySendConfiguration
            End Get
        End Property
        ''' <summary>FaxConfiguration object</summary>
        Public Property FaxConfiguration() As CFaxConfiguration
            Set(value As CFaxConfiguration)
                ' WhatIsMyTargetModel reads NetworkFaxMode.Model from whatever object is assigned
                ' here.
                myFaxConfiguration = value
            End Set
            Get
                Return myFaxConfiguration
            End Get
        End Property
        ''' <summary>Edit flag</summary>
        Public Property EditFlag() As EEditFlag
            Set(value As EEditFlag)
                ' Callers move the record through its edit states here. The Is* queries below read
                ' the backing field directly.
                myEditFlag = value
            End Set
            Get
                Return myEditFlag
            End Get
        End Property

        '2008/08/26 add start
        ' PDF Export PSA v1.1

        ''' <summary>ReferLicence object</summary>
        Public Property ReferLicence() As CReferLicence
            Set(value As CReferLicence)
                ' Assigning Nothing makes Copy and Equals throw, since both call ReferLicence
                ' members directly.
                myReferLicence = value
            End Set
            Get
                Return myReferLicence
            End Get
        End Property
        '2008/08/26 add end

#End Region

#Region "<Methods>"

#Region "New"
        Sub New()
            ' The two setting strings set here are overwritten with CStr(False) by
            ' SetDefault(False) below, so after construction they read "False", not empty.
            myKeyNo = ""
            myName = ""
            myEnableScanSetting = ""
            myEnableCommunicationSetting = ""
            ' All five configuration objects must exist before SetDefault runs, because it calls
            ' SetDefault on each of them.
            myJobCommonConfiguration = New CJobCommonConfiguration
            myScanConfiguration = New CScanConfiguration
            myPrintConfiguration = New CPrintConfiguration
            mySendConfiguration = New CSendConfiguration
            myFaxConfiguration = New CFaxConfiguration
            ' Set explicitly because SetDefault(False) below leaves both the edit flag and the key
            ' number untouched.
            myEditFlag = EEditFlag.NotRegistered
            ' False keeps the key number and edit flag assigned above. Name, the two setting
            ' strings and the five configurations are reset.
            SetDefault(False)

            ' SetDefault neither uses nor resets this object, so this line is its only
            ' initialisation in the class.
            myReferLicence = New CReferLicence '2008/08/26 add
            ' Default is on, so IsEnableReferAuthority starts True. SetDefault does not reset this
            ' field later.
            myReferAuthority = REFERAUTHORITY_ON
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' Copy Objects
        ''' </summary>
        ''' <returns>Copy of Objects</returns>
        Public Function Copy() As CProgramKey
            ' Assigning to the function name sets the return value. The new instance has already
            ' run the constructor, so every assignment below replaces a default.
            Copy = New CProgramKey

            With Copy
                ' Strings are immutable, so they are assigned directly. The configuration objects
                ' below go through their own Copy, so the clone does not share them with the
                ' source.
                .KeyNo = KeyNo
                .Name = Name
                .EditFlag = EditFlag
                .EnableScanSetting = EnableScanSetting
                .EnableCommunicationSetting = EnableCommunicationSetting
                ' Each Copy call dereferences the source object, so a configuration property that
                ' was set to Nothing throws here.
                .JobCommonConfiguration = JobCommonConfiguration.Copy
                .ScanConfiguration = ScanConfiguration.Copy
                .PrintConfiguration = PrintConfiguration.Copy
                .SendConfiguration = SendConfiguration.Copy
                .FaxConfiguration = FaxConfiguration.Copy
                .ReferLicence = ReferLicence.Copy              ' 2008/09/08 add
                ' Copied as raw text, so a value outside the two constants survives the copy
                ' unchanged.
                .ReferAuthority = ReferAuthority
            End With
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Compare Objects
        ''' </summary>
        ''' <param name="objInfo">DataObject</param>
        ''' <returns>When matches true; when not, false. </returns>
        Public Overloads Function Equals(ByVal objInfo As CProgramKey) As Boolean


            ' This overload takes a CProgramKey, so a call through an Object-typed reference uses
            ' Object.Equals instead. objInfo must not be Nothing, because the With block
            ' dereferences it on the first comparison, and checks stop at the first difference.
            With objInfo
                ' KeyNo and Name use String.Equals, which is ordinal and case-sensitive. A Nothing
                ' value on this side throws.
                If KeyNo.Equals(.KeyNo) = False Then Return False
                If Name.Equals(.Name) = False Then Return False
                ' Both setting strings are lowered first, so "True" and "true" count as equal.
                If EnableScanSetting.ToLower.Equals(.EnableScanSetting.ToLower) = False Then Return False
                If EnableCommunicationSetting.ToLower.Equals(.EnableCommunicationSetting.ToLower) = False Then Return False
                ' Each configuration object decides equality through its own Equals.
                If JobCommonConfiguration.Equals(.JobCommonConfiguration) = False Then Return False
                If ScanConfiguration.Equals(.ScanConfiguration) = False Then Return False
                If PrintConfiguration.Equals(.PrintConfiguration) = False Then Return False
                If SendConfiguration.Equals(.SendConfiguration) = False Then Return False
                If FaxConfiguration.Equals(.FaxConfiguration) = False Then Return False
                If ReferLicence.Equals(.ReferLicence) = False Then Return False  ' 2008/09/10 Add 
                ' ReferAuthority is compared without lowering, unlike the two setting strings.
                ' EditFlag is not compared at all, so a copy whose edit state has changed still
                ' equals its source.
                If ReferAuthority.Equals(.ReferAuthority) = False Then Return False
            End With
            ' Reached only when every compared member matched.
            Return True
        End Function
#End Region

#Region "SetDefault"
        ''' <summary>
        ''' Set the initial value
        ''' </summary>
        ''' <param name="_DoInit">Flag controlling the initial value or not.</param>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            'If True, initiate the Edit flag
            If _DoInit = True Then
                ' Only a True argument clears the key number and edit flag. The constructor passes
                ' False after setting them itself.
                myKeyNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If

            ' These resets run for both argument values.
            myName = ""
            ' CStr(False) stores the text "False", which CBool in the Is* getters turns back into
            ' False.
            myEnableScanSetting = CStr(False)
            myEnableCommunicationSetting = CStr(False)
            ' All five configuration objects must be non-Nothing here. ReferLicence and
            ' ReferAuthority are left as they are.
            myJobCommonConfiguration.SetDefault()
            myScanConfiguration.SetDefault()
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myPrintConfiguration.SetDefault()
        End Sub
#End Region

#Region "DispKeyNo"
        ''' <summary>
        ''' Return KeyNo complemented to LENGTH_NUMBER digits by "0".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public ReadOnly Property DispKeyNo() As String
            Get
                ' IsNumeric guards the padding, so non-numeric keys, including empty and Nothing,
                ' yield an empty string. For example, "7" becomes "007" and "42" becomes "042",
                ' while "1234" stays "1234" because PadLeft never truncates.
                If IsNumeric(myKeyNo) Then
                    Return myKeyNo.PadLeft(LENGTH_NUMBER, CChar("0"))
                Else
                    Return ""
                End If
            End Get
        End Property
#End Region

#Region "IsEnableScanSetting"
        ''' <summary>
        ''' return property in Boolean
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property IsEnableScanSetting() As Boolean
            Set(value As Boolean)
                ' CStr writes "True" or "False", keeping the stored text in the form that CBool
                ' and the case-insensitive Equals expect.
                myEnableScanSetting = CStr(value)
            End Set
            Get
                ' CBool raises InvalidCastException when the text is not a Boolean or numeric
                ' form, for example an empty string. The field must therefore hold convertible
                ' text before this is read.
                Return CBool(myEnableScanSetting)
            End Get
        End Property
#End Region

#Region "IsEnableCommunicationSetting"
        ''' <summary>
        ''' Return Enable/Disable
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property IsEnableCommunicationSetting() As Boolean
            Set(value As Boolean)
                ' Writes "True" or "False", the same encoding SetDefault uses.
                myEnableCommunicationSetting = CStr(value)
            End Set
            Get
                ' Same conversion rule as IsEnableScanSetting: text that CBool cannot parse throws
                ' instead of returning False.
                Return CBool(myEnableCommunicationSetting)
            End Get
        End Property
#End Region

#Region "Such information that is in a state of having it is discriminated."
        ''' <summary>
        ''' If Edit flag is registered, modified or appended, returns true.
        ''' </summary>
        Public Function IsEntry() As Boolean
            ' Registered, Modified and Appended count as present. Any other flag, such as
            ' NotRegistered, Deleted or an error flag, falls to Case Else and returns False.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' If Edit flag is edited, returns true.
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' Differs from IsEntry by counting Deleted and excluding Registered. A Registered
            ' record is an entry but not edited, and a Deleted one is edited but not an entry.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Edit Flag is Error, return True
        ''' </summary>
        Public Function IsError() As Boolean
            ' Only OnError and OnErrorDuplicate count. IsExist relies on this to treat records in
            ' error as present.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' ページが存在している状態かを示す（エラー時も存在しているとみなす）
        ''' </summary>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls, but neither has side effects, so the result matches a
            ' short-circuit test. It is True for Registered, Modified, Appended, OnError and
            ' OnErrorDuplicate.
            Return IsEntry() Or IsError()
        End Function
#End Region

        '2008/08/27 add start
        ' PDF Export PSA v1.1
#Region "ReferAtuhority"
        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of serialization, so only the text of
        ''' ReferAuthority is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property IsEnableReferAuthority() As Boolean
            Set(value As Boolean)
                ' Turns any Boolean into exactly one of the two constants, so text written here
                ' always round-trips.
                If (value = True) Then
                    myReferAuthority = REFERAUTHORITY_ON
                Else
                    myReferAuthority = REFERAUTHORITY_OFF
                End If
            End Set
            Get
                ' Anything that does not match REFERAUTHORITY_ON reads as False, including
                ' REFERAUTHORITY_OFF, an empty string or Nothing.
                If (myReferAuthority = REFERAUTHORITY_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
#End Region
        '2008/08/27 add end

        Public Function WhatIsMySendMode() As SendModeType
            ' Maps the mode text from the send configuration's address info onto SendModeType. The
            ' same value appears in the package record under the path
            ' SendConfiguration.AddressInfo.SendMode.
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
                ' "None" and the empty string map to different members, None versus NotRegistered.
                Case "None"
                    Return SendModeType.None
                ' An empty mode means no address is registered. A Nothing mode also lands here,
                ' because VB string comparison treats Nothing as empty.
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
        ''' Any group text other than "Scan" or "Fax", including empty, yields DoNotCare.
        ''' </summary>
        Public Function WhatIsMySendGroup() As SendGroupType
            Select Case mySendConfiguration.SendGroup
                Case "Scan"
                    Return SendGroupType.Scan
                Case "Fax"
                    Return SendGroupType.Fax
                Case Else
                    Return SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>
        ''' True only for the Scan group. DoNotCare and Fax both give False.
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean
            If WhatIsMySendGroup() = SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' True only for the Fax group. Scan and DoNotCare both give False.
        ''' </summary>
        Public Function IsSendGroupFax() As Boolean
            If WhatIsMySendGroup() = SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Reads the model text from the fax configuration's network-fax settings. Only
        ''' "Monochrome" and "Color" are matched.
        ''' </summary>
        Public Function WhatIsMyTargetModel() As TargetModelType
            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return TargetModelType.Monochrome
                Case "Color"
                    Return TargetModelType.Color
            End Select
        End Function

#End Region

#Region "<Methods for Package>"

        ''' <summary>List of data name</summary>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection

        ''' <summary>
        ''' Define the List of data name in Class Variable
        ''' </summary>
        Shared Sub New()
            ' Runs once, before the class is first used, so the header list is built a single time
            ' and shared by all instances. Order here must match strPackageDataPath in
            ' GetPackageDataRecord entry for entry, because header column i labels data column i.
            ' A new column has to be added at the same position in both lists.
            m_PackageDataName = New System.Collections.Specialized.StringCollection

            'ProgramKey
            m_PackageDataName.Add("ProgramKeyNo")
            ' Labels do not have to match the path names. "ProgramKeyNo" labels the KeyNo value,
            ' and "EMailTo" below labels SendConfiguration.AddressInfo.EmailMode.ToInfo.
            m_PackageDataName.Add("Name")

            'SendConfiguration
            m_PackageDataName.Add("SendGroup")
            ' SendGroup and SendMode come first, in the same order as their paths. These are the
            ' values WhatIsMySendGroup and WhatIsMySendMode read.
            m_PackageDataName.Add("SendMode")
            ' The three refer-licence labels sit between send mode and e-mail destination in both
            ' lists.
            m_PackageDataName.Add("UseReferLicence")      ' add 2008/08/22 PDF Export PSA
            m_PackageDataName.Add("ReferPossibleLevel")   ' add 2008/08/22 PDF Export PSA
            m_PackageDataName.Add("ReferGroupNo")         ' add 2008/08/22 PDF Export PSA
            m_PackageDataName.Add("EMailTo")

            ' FTP, SMB, box, fax, Ifax, SIP fax, IP-address fax, abbreviation and S/MIME labels
            ' follow the address-info paths one to one, in the same sequence.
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

            'Fax/IfaxConfiguration
            m_PackageDataName.Add("FaxCapability")
            m_PackageDataName.Add("FaxCommLineAuto")
            m_PackageDataName.Add("FaxCommLineLine")
            m_PackageDataName.Add("FaxOverseas")
            m_PackageDataName.Add("FaxECM")
            m_PackageDataName.Add("FaxV34Modem")
            m_PackageDataName.Add("FaxCheck")
            m_PackageDataName.Add("NetworkFaxModel")
            'Ifax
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

            'Settings
            m_PackageDataName.Add("EnableScanSetting")
            m_PackageDataName.Add("EnableCommunicationSetting")

            'JobCommonConfiguration
            m_PackageDataName.Add("JobName")
            m_PackageDataName.Add("ColorInfoAuto")
            m_PackageDataName.Add("ColorInfoMode")
            m_PackageDataName.Add("AutoExpo")
            m_PackageDataName.Add("Brightness")
            m_PackageDataName.Add("Density")
            m_PackageDataName.Add("MonochromeDensity")
            m_PackageDataName.Add("BackGroundDensity")
            'ScanConfiguration
            m_PackageDataName.Add("DuplexMode")
            m_PackageDataName.Add("CoverAndDuplex")
            m_PackageDataName.Add("DividedReading")
            m_PackageDataName.Add("Thick")
            m_PackageDataName.Add("NoImageAreaErase")  '2008/08/22 PDF Export PSA add
            m_PackageDataName.Add("FullRangeImage")    '2008/08/22 PDF Export PSA add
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
            'Stamp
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
            'DateStamp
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
            'PageStamp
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
            'HeaderFooterStamp
            m_PackageDataName.Add("HeaderFooterStamp_Enable")
            m_PackageDataName.Add("HeaderFooterStamp_HeaderFooterID")

            'EmailConfiguration
            m_PackageDataName.Add("Notification")
            m_PackageDataName.Add("EmailModeTo")
            m_PackageDataName.Add("EmailInfoSubjectNo")
            m_PackageDataName.Add("EmailInfoContentsNo")

            'FaxSendMode
            m_PackageDataName.Add("Fcode")
            m_PackageDataName.Add("TxSUB")
            m_PackageDataName.Add("PasswordSend")
            m_PackageDataName.Add("TxPWD")
            'FaxSendMode TimerTx
            m_PackageDataName.Add("Timer_Enable")
            m_PackageDataName.Add("TimeAccessValue_Hour")
            m_PackageDataName.Add("TimeAccessValue_Minute")

            'WebDavMode
            m_PackageDataName.Add("WebDavUser")
            m_PackageDataName.Add("WebDavPassword")
            m_PackageDataName.Add("WebDavFolder")
            m_PackageDataName.Add("WebDavAddress")
            m_PackageDataName.Add("WebDavPortNo")
            m_PackageDataName.Add("WebDavProxy")
            m_PackageDataName.Add("WebDavSsl")

            'IfaxConfiguration
            m_PackageDataName.Add("Compression_JpegColor")
            m_PackageDataName.Add("Compression_JpegGray")

            'JobCommonConfiguration
            'ImageAdjust
            m_PackageDataName.Add("GroundAdjustmentMode")

            'ScanConfiguration
            m_PackageDataName.Add("PageUnit")

            'DateStamp
            m_PackageDataName.Add("DateStamp_CharacterType")
            'PageStamp
            m_PackageDataName.Add("PageStamp_CharacterType")

            'ADDRESS_V1.1 ADD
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
        ''' Joins all header names with tabs, with no trailing tab and no line break. For example,
        ''' names A, B, C give "A&lt;tab&gt;B&lt;tab&gt;C".
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim str As New System.Text.StringBuilder

            Dim i As Integer
            ' The loop stops at Count - 2 so the last name can be appended without a tab. This
            ' relies on the shared constructor leaving the list non-empty, since Count - 1 would
            ' otherwise be -1.
            For i = 0 To m_PackageDataName.Count - 2
                str.Append(m_PackageDataName(i) & vbTab)
            Next
            str.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return str.ToString
        End Function

        ''' <summary>
        ''' Output the value of the Record of package in one row. It doesn't include a carriage return.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            ' Each entry names a property chain on this object. Entry i must describe the same
            ' value as header name i in the shared constructor, so both lists are edited together.
            Dim sPath As String
            ' Rebuilt on every call. Its order is the column order of the record.
            Dim strPackageDataPath As String() = {"KeyNo" _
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
                                                    , "ScanConfiguration.SignatureSetting.EncryptionLevel" _
                                    }
            Dim str As New System.Text.StringBuilder

            Dim i As Integer
            For i = 0 To strPackageDataPath.Length - 1
                sPath = strPackageDataPath(i)
                ' Passes this instance and the dotted path to CDataUtility.GetValueByPath and
                ' appends the result. The paths use the public property names, so string members
                ' such as EnableScanSetting are what get read.
                str.Append(CDataUtility.GetValueByPath(Me, sPath))

                ' A tab follows every value except the last, matching GetPackageHeader so the
                ' header and the record have the same number of columns. No line break is added.
                If i <> strPackageDataPath.Length - 1 Then
                    str.Append(vbTab)
                End If
            Next

            Return str.ToString
        End Function

#End Region

#Region "<Methods for SMIME>"

        ''' <summary>
        ''' Get the Header of S/MIME Package data
        ''' </summary>
        ''' <returns>Header Data</returns>
        Public Shared Function GetSmimePackageHeader() As String
            ' Four tab-separated column names, with no line break, in the order
            ' GetSmimePackageDataRecord writes its values.
            Return "AddressType" & ControlChars.Tab _
                   & "AddressNo" & ControlChars.Tab _
                   & "CertSize" & ControlChars.Tab _
                   & "CertData"
        End Function

        ''' <summary>
        ''' Get the data set of S/MIME Certification
        ''' </summary>
        ''' <returns>Data</returns>
        Public Function GetSmimePackageDataRecord() As String
            ' CertSize計算
            ' 16進数 × 2 = バイト数 として算出
            ' サイズ0の場合を考慮する必要があるため、ここで対応する
            Dim intCertSize As Integer = 0

            ' Hex text of the certificate. It may be Nothing, which the size calculation below
            ' guards against.
            Dim strExargeData As String _
             = SendConfiguration.AddressInfo.CertificationData
            ' With no certificate the size stays 0 instead of dereferencing Nothing.
            If SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
                ' Two hex digits make one byte, so the byte count is half the text length:
                ' "0A1B2C" has 6 characters and gives 3. The division is floating point and
                ' Convert.ToInt32 rounds halves to even, so 5 characters give 2 and 7 give 4.
                intCertSize = Convert.ToInt32(strExargeData.Length / 2)
            End If

            ' The first column is the fixed address type "ProgramKey". KeyNo is written as stored,
            ' not padded as DispKeyNo would do it. The hex text goes to ConvertHexDataToMimeData
            ' even when it is Nothing.
            Return "ProgramKey" & ControlChars.Tab _
                   & KeyNo & ControlChars.Tab _
                   & intCertSize & ControlChars.Tab _
                   & CDataUtility.ConvertHexDataToMimeData(strExargeData)

        End Function

#End Region

    End Class

End Namespace
