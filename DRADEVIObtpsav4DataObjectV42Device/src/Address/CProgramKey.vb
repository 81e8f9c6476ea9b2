' Holds one program key entry: key number, name, two enable flags kept as text, an edit state,
' five nested configuration objects (job common, scan, print, send, fax) and a licence-reference
' block. Construction creates every nested object first and then calls SetDefault, which resets
' each of them. Copy and Equals visit the same members in turn and delegate to each nested
' object's Copy or Equals. Helper functions convert stored text to enumeration values and classify
' the edit state. Export works in two parts: the shared constructor builds an ordered column-name
' list used by GetPackageHeader, and GetPackageDataRecord emits one value per dotted path in that
' same order, while a separate pair writes a four-column certificate row.
Imports DRADEVIO.bt.psa.v4
Imports System.Xml.Serialization
Imports System.Collections.Specialized


Namespace Address

    ''' <summary>
    ''' Implementation Of ProgramKey object.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="ProgramKey")> Public Class CProgramKey

        ''' <summary>
        ''' Key number as text; DispKeyNo zero-pads it only when numeric, and SetDefault(True)
        ''' clears it.
        ''' </summary>
        Private myKeyNo As String
        Private myName As String
        ''' <summary>
        ''' Written as "On" or "Off" by IsEnableReferAuthority; the plain ReferAuthority setter
        ''' takes any string.
        ''' </summary>
        Private myReferAuthority As String
        ''' <summary>
        ''' Boolean kept in text form ("False" after SetDefault); IsEnableScanSetting converts to
        ''' and from Boolean.
        ''' </summary>
        Private myEnableScanSetting As String
        ''' <summary>
        ''' Same text-Boolean storage as the scan flag, converted by IsEnableCommunicationSetting.
        ''' </summary>
        Private myEnableCommunicationSetting As String
        ''' <summary>
        ''' Created in the constructor before SetDefault runs; Copy, Equals and the export paths all
        ''' go through these configuration objects.
        ''' </summary>
        Private myJobCommonConfiguration As Parameter.CJobCommonConfiguration
        Private myScanConfiguration As Parameter.CScanConfiguration
        Private myPrintConfiguration As Parameter.CPrintConfiguration
        Private mySendConfiguration As Parameter.CSendConfiguration
        Private myFaxConfiguration As Parameter.CFaxConfiguration
        ''' <summary>
        ''' The only input of IsEntry, IsEdited, IsError and IsExist.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag
        ''' <summary>
        ''' Created after SetDefault and left alone by it.
        ''' </summary>
        Private myReferLicence As Parameter.CReferLicence

        ''' <summary>
        ''' DispKeyNo pads numeric key numbers with leading zeros to at least this width.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3
        ''' <summary>
        ''' IsEnableReferAuthority reads True only for this exact text.
        ''' </summary>
        Public Const REFERAUTHORITY_ON As String = "On"
		Public Const REFERAUTHORITY_OFF As String = "Off"

        ''' <summary>
        ''' Shared, ordered column names for the tab-separated export, built once in the shared
        ''' constructor; they pair by index with the path array in GetPackageDataRecord.
        ''' </summary>
        Private Shared m_PackageDataName As StringCollection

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
        ''' Serialized text of the refer-authority switch; Equals uses String.Equals on it, which is
        ''' case-sensitive, so "On" and "on" do not match.
        ''' </summary>
        Public Property ReferAuthority() As String
            Get
                Return myReferAuthority
            End Get
            Set(value As String)
                myReferAuthority = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized text of the scan flag; Equals compares it after ToLower on both sides, so
        ''' "True" and "true" match.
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

        ''' <summary>
        ''' Copy, Equals and SetDefault call into this object, so it must not be set to Nothing.
        ''' </summary>
        Public Property JobCommonConfiguration() As Parameter.CJobCommonConfiguration
            Get
                Return myJobCommonConfiguration
            End Get
            Set(ByVal value As Parameter.CJobCommonConfiguration)
                myJobCommonConfiguration = value
            End Set
        End Property

        Public Property ScanConfiguration() As Parameter.CScanConfiguration
            Get
                Return myScanConfiguration
            End Get
            Set(ByVal value As Parameter.CScanConfiguration)
                myScanConfiguration = value
            End Set
        End Property

        Public Property PrintConfiguration() As Parameter.CPrintConfiguration
            Get
                Return myPrintConfiguration
            End Get
            Set(ByVal value As Parameter.CPrintConfiguration)
                myPrintConfiguration = value
            End Set
        End Property

        Public Property SendConfiguration() As Parameter.CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal value As Parameter.CSendConfiguration)
                mySendConfiguration = value
            End Set
        End Property

        Public Property FaxConfiguration() As Parameter.CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal value As Parameter.CFaxConfiguration)
                myFaxConfiguration = value
            End Set
        End Property

        ''' <summary>
        ''' Carried over by Copy but left out of Equals.
        ''' </summary>
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' SetDefault does not reset it; Copy takes it from its own Copy method, and Equals
        ''' compares it.
        ''' </summary>
        Public Property ReferLicence() As Parameter.CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal value As Parameter.CReferLicence)
                myReferLicence = value
            End Set
        End Property


        ''' <summary>
        ''' Begins with empty strings and new nested objects; SetDefault(False) then overwrites Name
        ''' and sets both enable flags to "False". KeyNo remains "" and EditFlag remains
        ''' NotRegistered because SetDefault(False) does not touch them.
        ''' </summary>
        Public Sub New()

            myKeyNo = ""
            myName = ""
            myEnableScanSetting = ""
            myEnableCommunicationSetting = ""
            myJobCommonConfiguration = New Parameter.CJobCommonConfiguration()
            myScanConfiguration = New Parameter.CScanConfiguration()
            myPrintConfiguration = New Parameter.CPrintConfiguration()
            mySendConfiguration = New Parameter.CSendConfiguration()
            myFaxConfiguration = New Parameter.CFaxConfiguration()
            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered

            ' Needs the five configuration objects created just above, because SetDefault calls
            ' SetDefault on each one.
            SetDefault(False)

            ' Placed after SetDefault, which never reads or resets the licence block.
            myReferLicence = New Parameter.CReferLicence()

            ' Refer authority defaults to on only here; SetDefault leaves it unchanged.
            myReferAuthority = REFERAUTHORITY_ON

        End Sub

        ''' <summary>
        ''' Makes a new instance with the constructor and then overwrites each member. Strings are
        ''' assigned as they are, which is enough since .NET strings are immutable. Nested objects
        ''' are taken from their own Copy methods instead of being shared by reference.
        ''' </summary>
        Public Function Copy() As CProgramKey

            Dim _objInst As New CProgramKey()

            With _objInst
                .KeyNo = Me.KeyNo
                .Name = Me.Name
                ' The copy keeps the source's edit state, although Equals disregards that state.
                .EditFlag = Me.EditFlag
                .EnableScanSetting = Me.EnableScanSetting
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                ' Each nested object is dereferenced here, so none may be Nothing.
                .JobCommonConfiguration = Me.JobCommonConfiguration.Copy()
                .ScanConfiguration = Me.ScanConfiguration.Copy()
                .PrintConfiguration = Me.PrintConfiguration.Copy()
                .SendConfiguration = Me.SendConfiguration.Copy()
                .FaxConfiguration = Me.FaxConfiguration.Copy()
                .ReferLicence = Me.ReferLicence.Copy()
                ' Copied through the plain property, so any text is carried over, not only the two
                ' constants.
                .ReferAuthority = Me.ReferAuthority
            End With

            Return _objInst

        End Function

        ''' <summary>
        ''' ProgramKey check Equal.
        ''' </summary>
        ''' <returns>
        ''' true  - Equal.
        ''' false - Not equal.
        '''</returns>
        Public Function Equals(objInfo As CProgramKey) As Boolean
            ' Checks members in a fixed sequence and returns False at the first mismatch. objInfo
            ' and all strings and nested members on both sides are dereferenced and must therefore
            ' be set, as the constructor leaves them. EditFlag is not part of the comparison, so
            ' two entries differing only in edit state count as equal.
            With objInfo
                ' String.Equals is ordinal, so KeyNo and Name must match exactly, including case.
                If KeyNo.Equals(.KeyNo) = False Then
                    Return False
                End If
                If Name.Equals(.Name) = False Then
                    Return False
                End If
                ' Both sides are lower-cased, so "False" equals "false"; this fits the
                ' text-Boolean form of the enable flags.
                If EnableScanSetting.ToLower().Equals(.EnableScanSetting.ToLower()) = False Then
                    Return False
                End If
                If EnableCommunicationSetting.ToLower().Equals(.EnableCommunicationSetting.ToLower()) = False Then
                    Return False
                End If
                ' Nested comparisons are delegated to the Equals of each configuration class.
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
                If ReferLicence.Equals(.ReferLicence) = False Then
                    Return False
                End If
                ' Unlike the enable flags, this comparison is case-sensitive.
                If ReferAuthority.Equals(.ReferAuthority) = False Then
                    Return False
                End If
            End With
            ' Reached only after every compared member has matched.
            Return True
        End Function

        ''' <summary>
        ''' Initialize data ProgramKey
        ''' </summary>
        ''' <param name="_DoInit">
        ''' true  - Initialize member KeyNo.
        ''' false - Don't initialize this member.
        ''' </param>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' The constructor passes False, which keeps KeyNo and the edit state and resets
            ' everything else listed below; True also empties the key and returns the state to
            ' NotRegistered.
            If (_DoInit = True) Then
                myKeyNo = ""
                myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            End If
            myName = ""
            ' CStr(False) is "False", which the CBool calls in the IsEnable properties turn back
            ' into False.
            myEnableScanSetting = CStr(False)
            myEnableCommunicationSetting = CStr(False)

            ' The nested objects must already exist here; ReferLicence and ReferAuthority are not
            ' reset.
            myJobCommonConfiguration.SetDefault()
            myScanConfiguration.SetDefault()
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myPrintConfiguration.SetDefault()
        End Sub

        ''' <summary>
        ''' Exclude XML-Serialize.
        ''' </summary>
        <XmlIgnore()> Public ReadOnly Property DispKeyNo() As String
            Get
                ' For example, "7" becomes "007" and "42" becomes "042", while "1234" is unchanged
                ' since PadLeft never cuts text; an empty or non-numeric key gives "".
                If (IsNumeric(myKeyNo) = True) Then
                    Return myKeyNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' Exclude XML-Serialize.
        ''' </summary>
        <XmlIgnore()> Public Property IsEnableCommunicationSetting() As Boolean
            Get
                ' CBool on text accepts "True" or "False" in any case, and numeric strings;
                ' anything else, including "", raises InvalidCastException.
                Return CBool(myEnableCommunicationSetting)
            End Get
            Set(ByVal value As Boolean)
                ' Stores "True" or "False", the exact text that the getter and Equals read back.
                myEnableCommunicationSetting = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Exclude XML-Serialize.
        ''' </summary>
        <XmlIgnore()> Public Property IsEnableScanSetting() As Boolean
            Get
                Return CBool(myEnableScanSetting)
            End Get
            Set(ByVal value As Boolean)
                ' Writing here replaces any earlier text with "True" or "False".
                myEnableScanSetting = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Appended, Modified and Registered are entries; the first two cases have empty bodies and
        ''' drop through to Return True. NotRegistered, Deleted, the error flags and any other value
        ''' return False.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case Me.myEditFlag
                Case Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Modified
                Case Common.CEnumDefine.EEditFlag.Registered
                Case Else
                    Return False
            End Select
            ' Reached only by the listed states, since Case Else has already returned.
            Return True
        End Function

        ''' <summary>
        ''' True for Appended, Modified and Deleted; Registered gives False here even though IsEntry
        ''' counts it as an entry.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case Me.myEditFlag
                Case Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Deleted
                Case Else
                    Return False
            End Select
            Return True
        End Function

        ''' <summary>
        ''' Only OnError and OnErrorDuplicate give True.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case Me.myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else
                    Return False
            End Select
            Return True
        End Function

        ''' <summary>
        ''' An entry exists when it is either an entry or in error, so Deleted and NotRegistered
        ''' give False. Or evaluates both sides every time, which is harmless because neither check
        ''' changes state.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return Me.IsEntry Or Me.IsError
        End Function


        ''' <summary>
        ''' Exclude XML-Serialize.
        ''' </summary>
        <XmlIgnore()> Public Property IsEnableReferAuthority() As Boolean
            Get
                ' Anything other than exactly REFERAUTHORITY_ON, including "Off" or "", gives
                ' False.
                If (Me.myReferAuthority = REFERAUTHORITY_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                ' Stores one of the two constants, so after this setter ReferAuthority is exactly
                ' "On" or "Off".
                If (value = True) Then
                    Me.myReferAuthority = REFERAUTHORITY_ON
                Else
                    Me.myReferAuthority = REFERAUTHORITY_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Turns the send mode text in the send configuration's address info into an enumeration
        ''' value; SendConfiguration and AddressInfo must be set. Unmatched text falls off the end
        ''' of the function, which in Visual Basic yields the enumeration's default value.
        ''' </summary>
        Public Function WhatIsMySendMode() As Common.CEnumDefine.SendModeType
            Dim stMode As String
            stMode = Me.mySendConfiguration.AddressInfo.SendMode
            Select Case stMode
                ' Matches are exact string comparisons; because the strings are distinct, the
                ' order of the cases has no effect.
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
                ' An empty mode means NotRegistered, which differs from the explicit "None" mode.
                Case ""
                    Return Common.CEnumDefine.SendModeType.NotRegistered
                Case "SipFax"
                    Return Common.CEnumDefine.SendModeType.SipFax
                Case "IPAddressFax"
                    Return Common.CEnumDefine.SendModeType.IPAddressFax
                Case "WebDav"
                    Return Common.CEnumDefine.SendModeType.WebDav
            End Select
        End Function

        ''' <summary>
        ''' "Scan" and "Fax" map to their own groups; any other text, including "", maps to
        ''' DoNotCare, so a value is always returned.
        ''' </summary>
        Public Function WhatIsMySendGroup() As Common.CEnumDefine.SendGroupType
            Dim stGroup As String
            stGroup = mySendConfiguration.SendGroup
            Select Case stGroup
                Case "Scan"
                    Return Common.CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    Return Common.CEnumDefine.SendGroupType.Fax
                Case Else
                    Return Common.CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function
        ''' <summary>
        ''' Both wrappers rely on WhatIsMySendGroup and return False for DoNotCare.
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean
            If WhatIsMySendGroup() = Common.CEnumDefine.SendGroupType.Scan Then
                Return True
            End If
            Return False
        End Function
        Public Function IsSendGroupFax() As Boolean
            If WhatIsMySendGroup() = Common.CEnumDefine.SendGroupType.Fax Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' "Monochrome" and "Color" map directly; any other model text falls off the end and yields
        ''' the enumeration's default value, as in WhatIsMySendMode.
        ''' </summary>
        Public Function WhatIsMyTargetModel() As Common.CEnumDefine.TargetModelType
            Dim stModel As String
            stModel = myFaxConfiguration.NetworkFaxMode.Model
            Select Case stModel
                Case "Monochrome"
                    Return Common.CEnumDefine.TargetModelType.Monochrome
                Case "Color"
                    Return Common.CEnumDefine.TargetModelType.Color
            End Select
        End Function

        ''' <summary>
        ''' Runs once before the first instance or shared member is used, so GetPackageHeader always
        ''' finds the full list. The sequence here fixes the export column order; every name pairs
        ''' by index with the path at the same position in GetPackageDataRecord, so changes must be
        ''' mirrored there.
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
            ' The space inside this name appears as written in the header output.
            m_PackageDataName.Add("IPAddressFax PortNo")
            m_PackageDataName.Add("AbbrNo")
            m_PackageDataName.Add("GroupAbbrNo")
            m_PackageDataName.Add("SmimeData")

            ' Despite the blank line above, all names go into a single header row.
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
            ' These trailing columns follow the fax-send and WebDav columns, with matching paths
            ' at the end of the path array; adding them at the end keeps every earlier column
            ' index the same.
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

        ''' <summary>
        ''' Produces the header row with tab separators and no trailing tab. For names A, B and C
        ''' the loop handles indexes 0 and 1 to give "A tab B tab", and the last append adds "C"
        ''' alone.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim _stbHeader As New Text.StringBuilder()
            Dim _Index As Integer

            ' The loop stops before the last name so that the final append can add it without a
            ' tab.
            For _Index = 0 To m_PackageDataName.Count - 2
                _stbHeader.Append(m_PackageDataName(_Index) & vbTab)
            Next _Index
            ' Count - 1 indexes the last name; the list is never empty because the shared
            ' constructor always fills it.
            _stbHeader.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return _stbHeader.ToString
        End Function

        ''' <summary>
        ''' Creates one tab-separated data row for this entry, in GetPackageHeader's column order.
        ''' Each array entry is a dotted property path starting from this object, for example
        ''' "SendConfiguration.AddressInfo.SendMode", passed with Me to CDataUtility.GetValueByPath;
        ''' the result fills the column with the same index in the header list.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim _stbRecord As New Text.StringBuilder()
            Dim HeaderText As String
            Dim _Index As Integer

            ' Paths correspond to header names only by position, not by spelling ("KeyNo" fills
            ' "ProgramKeyNo"), so edits to this array and to m_PackageDataName must go together.
            Dim _aCheckReplace() As String = { _
                 "KeyNo", _
                 "Name", _
                 "SendConfiguration.SendGroup", _
                 "SendConfiguration.AddressInfo.SendMode", _
                 "ReferLicence.UseReferLicence", _
                 "ReferLicence.ReferPossibleLevel", "ReferLicence.ReferGroupNo", _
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
                 "SendConfiguration.EmailInfo.AttachmentFileSetting" _
            }

            ' Puts a tab after each value except the final one, matching the header layout: three
            ' paths give v0 tab v1 tab v2.
            For _Index = 0 To _aCheckReplace.Length - 1
                HeaderText = _aCheckReplace(_Index)
                ' Resolving against Me means the values reflect this instance's current nested
                ' objects.
                _stbRecord.Append(DataObjectUtility.CDataUtility.GetValueByPath(Me, HeaderText))
                If _Index <> _aCheckReplace.Length - 1 Then
                    _stbRecord.Append(vbTab)
                End If
            Next _Index

            ' Returns a single row; combining it with the header is up to the caller.
            Return _stbRecord.ToString
        End Function

        ''' <summary>
        ''' Four fixed column names for the certificate row from GetSmimePackageDataRecord; both
        ''' must list their columns in the same order.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader() As String
            Return ("AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData")
        End Function
        ''' <summary>
        ''' Writes the literal type "ProgramKey", the key number, a size and the converted
        ''' certification data. The size counts each pair of characters of the stored text as one
        ''' unit, so 512 characters give 256. The halving uses floating division and
        ''' Convert.ToInt32, which rounds half to even, so a length of 11 gives 6.
        ''' </summary>
        Public Function GetSmimePackageDataRecord() As String
            Dim _stMimeData As String
            Dim _nLength As Integer = 0

            ' SendConfiguration and AddressInfo must both be set for this read.
            Dim _data As String = SendConfiguration.AddressInfo.CertificationData

            ' Nothing leaves the size at 0, though the data is still handed to the conversion call
            ' below.
            If SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
                _nLength = System.Convert.ToInt32(_data.Length / 2)
            End If

            _stMimeData = "ProgramKey" & vbTab & KeyNo & vbTab & _nLength & vbTab _
                          & DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(_data)

            Return (_stMimeData)
        End Function
    End Class
End Namespace
