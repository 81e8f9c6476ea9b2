' Holds one program key's registration as an XML-serializable object: a key number, a name, on/off
' texts, and the job-common, scan, print, send, fax and refer-licence settings objects. Callers
' create it with New, which fills defaults, then read or assign properties; Copy and Equals walk
' the same set of sub-objects, and the edit flag records the registration state that IsEntry,
' IsEdited, IsError and IsExist read. The Packaging region turns an instance into one
' tab-separated text row whose columns line up by position with a shared header list, plus a
' separate S/MIME certificate row.
Imports System.Xml.Serialization

Namespace Address

    ''' <summary>
    ''' The XML serializer writes this class under the type name ProgramKey and takes every public
    ''' read/write property not marked XmlIgnore, so each on/off value is written once, in its
    ''' string form, and the Boolean views below are skipped.
    ''' </summary>
    <XmlType(TypeName:="ProgramKey")> _
    Public Class CProgramKey

        ''' <summary>
        ''' Kept as free text; DispKeyNo derives the zero-padded display form from it, and Equals
        ''' compares it ordinally, so "7" and "007" count as different keys.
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

        Public Property ReferAuthority() As String
            Get
                Return myReferAuthority
            End Get

            Set(ByVal value As String)
                myReferAuthority = value
            End Set
        End Property

        ''' <summary>
        ''' String form of the scan-setting switch, which is the form that is serialized;
        ''' IsEnableScanSetting reads and writes the same field as a Boolean, so the text must stay
        ''' convertible to Boolean (for example "True", "false" or "False").
        ''' </summary>
        Public Property EnableScanSetting() As String
            Get
                Return myEnableScanSetting
            End Get

            Set(ByVal value As String)
                myEnableScanSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Same string/Boolean pairing as EnableScanSetting, with IsEnableCommunicationSetting as
        ''' the Boolean view over the shared field.
        ''' </summary>
        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get

            Set(ByVal value As String)
                myEnableCommunicationSetting = value
            End Set
        End Property

        ''' <summary>
        ''' The setter takes any value, including Nothing, but SetDefault, Copy and Equals all
        ''' dereference this object and the other configuration objects without a check, so each one
        ''' must be non-Nothing before those methods are called.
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
        ''' Registration state of the key; it is left out of Equals and is only reset by
        ''' SetDefault(True), so comparing or partly resetting a key keeps its state.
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
        ''' Unlike the configuration objects, this one has no field initializer and is created in
        ''' the constructor; SetDefault never resets it.
        ''' </summary>
        Public Property ReferLicence() As Parameter.CReferLicence
            Get
                Return myReferLicence
            End Get

            Set(ByVal value As Parameter.CReferLicence)
                myReferLicence = value
            End Set
        End Property


        '----------------------------------------------
        ' Const
        '----------------------------------------------
        Public Const LENGTH_NUMBER As Integer = 3

        ''' <summary>
        ''' The only texts the IsEnableReferAuthority setter stores; its getter treats anything
        ''' other than an exact, case-sensitive "On" as off.
        ''' </summary>
        Public Const REFERAUTHORITY_ON As String = "On"
        Public Const REFERAUTHORITY_OFF As String = "Off"

        ''' <summary>
        ''' Field initializers run before this body, so every configuration object already exists
        ''' when SetDefault calls their own SetDefault; KeyNo and EditFlag keep their initializer
        ''' values ("" and NotRegistered) because False skips that branch.
        ''' </summary>
        Public Sub New()
            '２回初期化されるが気にしない。
            SetDefault(False)
            ' Created after SetDefault because SetDefault never touches it; without this line Copy
            ' and Equals would dereference Nothing on a fresh instance.
            myReferLicence = New Parameter.CReferLicence()
            ' myReferAuthority has no initializer, so a new key starts with refer authority
            ' switched on.
            myReferAuthority = REFERAUTHORITY_ON
        End Sub

        ''' <summary>
        ''' Builds a deep copy: strings and the enum are assigned directly, while each settings
        ''' object is replaced by the result of its own Copy, so editing the copy's sub-settings
        ''' leaves this instance unchanged.
        ''' </summary>
        Public Function Copy() As CProgramKey
            ' The new instance first builds its own default sub-objects in its constructor; the
            ' assignments below then replace all of them.
            Dim newKey As New CProgramKey
            With newKey
                .KeyNo = Me.KeyNo
                .Name = Me.Name
                .EditFlag = Me.EditFlag
                .EnableScanSetting = Me.EnableScanSetting
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                ' Each Copy call below needs its source object to be non-Nothing; one missing
                ' sub-object aborts the whole copy with a NullReferenceException.
                .JobCommonConfiguration = Me.JobCommonConfiguration.Copy()
                .ScanConfiguration = Me.ScanConfiguration.Copy()
                .PrintConfiguration = Me.PrintConfiguration.Copy()
                .SendConfiguration = Me.SendConfiguration.Copy()
                .FaxConfiguration = Me.FaxConfiguration.Copy()
                .ReferLicence = Me.ReferLicence.Copy()
                .ReferAuthority = Me.ReferAuthority
            End With
            Return newKey
        End Function

        ' 20120116
        ' EditFlag を比較対象から除く
        ' EditFlag を比較している手前上の理由で
        ' Nameを判定の優先順位を上位にする
        Public Function Equals(ByVal objInfo As CProgramKey) As Boolean
            ' objInfo must not be Nothing, and this instance's string fields must not be Nothing
            ' either, because Equals and ToLower are called on them directly.
            With objInfo
                ' OrElse stops at the first mismatch, so the cheap key-number and name checks run
                ' before the nested configuration comparisons. KeyNo, Name and ReferAuthority
                ' match case-sensitively, while the two enable switches are lower-cased first, so
                ' "True" equals "true" but "On" does not equal "on".
                If _
                    KeyNo.Equals(.KeyNo) = False OrElse _
                    Name.Equals(.Name) = False OrElse _
                    EnableScanSetting.ToLower().Equals(.EnableScanSetting.ToLower()) = False OrElse _
                    EnableCommunicationSetting.ToLower().Equals(.EnableCommunicationSetting.ToLower()) = False OrElse _
                    JobCommonConfiguration.Equals(.JobCommonConfiguration) = False OrElse _
                    ScanConfiguration.Equals(.ScanConfiguration) = False OrElse _
                    PrintConfiguration.Equals(.PrintConfiguration) = False OrElse _
                    SendConfiguration.Equals(.SendConfiguration) = False OrElse _
                    FaxConfiguration.Equals(.FaxConfiguration) = False OrElse _
                    ReferLicence.Equals(.ReferLicence) = False OrElse _
                    ReferAuthority.Equals(.ReferAuthority) = False _
                    Then
                    Return False
                Else
                    Return True
                End If
            End With
        End Function

        ''' <summary>
        ''' Resets the editable content to defaults; passing True also clears the key number and
        ''' marks the key NotRegistered, while False keeps identity and state, which is how the
        ''' constructor uses it. ReferLicence and ReferAuthority are left unchanged in both cases.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            If _DoInit = True Then
                myKeyNo = ""
                myEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
            End If
            myName = ""
            ' A Boolean assigned to these String fields is converted to its text, so the stored
            ' value becomes "False", which the Boolean views read back and Equals matches against
            ' "false".
            myEnableScanSetting = False
            myEnableCommunicationSetting = False
            ' The settings objects are reset in place rather than replaced, so references that
            ' other code already holds to them stay valid and see the defaults.
            myJobCommonConfiguration.SetDefault()
            myScanConfiguration.SetDefault()
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myPrintConfiguration.SetDefault()
        End Sub

        ''' <summary>
        ''' Display-only and excluded from XML. A numeric key is left-padded with zeros to
        ''' LENGTH_NUMBER characters, for example "7" becomes "007" and "42" becomes "042"; PadLeft
        ''' never truncates, so "1234" stays "1234".
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property DispKeyNo() As String
            Get
                ' IsNumeric is False for "" and for text such as "A1", so an unset or non-numeric
                ' key displays as an empty string instead of being padded.
                If IsNumeric(myKeyNo) Then
                    Return myKeyNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' Boolean view over the string field; reading converts the stored text and writing stores
        ''' "True" or "False", which is then the form that gets serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableCommunicationSetting() As Boolean
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal bValue As Boolean)
                myEnableCommunicationSetting = bValue
            End Set
        End Property

        ''' <summary>
        ''' Same conversion rules as IsEnableCommunicationSetting, applied to the scan-setting text.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableScanSetting() As Boolean
            Get
                Return myEnableScanSetting
            End Get
            Set(ByVal bValue As Boolean)
                myEnableScanSetting = bValue
            End Set
        End Property

        ''' <summary>
        ''' True for a key that currently holds a registration: Registered, Appended or Modified.
        ''' Deleted, NotRegistered and both error states give False.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Registered, _
                    Device.Common.CEnumDefine.EEditFlag.Appended, _
                    Device.Common.CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ' 20111025
        ' Entry との違いに注目。
        ' 追加、修正、削除のみ
        Public Function IsEdited() As Boolean
            ' Differs from IsEntry by including Deleted and excluding the unchanged Registered
            ' state; for example Deleted gives IsEdited True but IsEntry False, and Registered
            ' gives the reverse.
            Select Case myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Appended, _
                    Device.Common.CEnumDefine.EEditFlag.Modified, _
                    Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ' 20111220
        Public Function IsError() As Boolean
            ' Covers both error states, the plain one and the duplicate one.
            Select Case myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.OnError, _
                    Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ' 20111220
        Public Function IsExist() As Boolean
            ' Or evaluates both calls, but neither has side effects, so the result is the same as
            ' OrElse: for example OnErrorDuplicate is True through IsError, while Deleted and
            ' NotRegistered are False.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' Excluded from XML because ReferAuthority already serializes the same value as "On" or
        ''' "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableReferAuthority() As Boolean
            Get
                ' A value read from XML as "on" or "ON" reads as False here even though it would
                ' be shown as on elsewhere; the match is exact.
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

        ''' <summary>
        ''' Maps the send configuration's mode text to the enum with exact, case-sensitive matches.
        ''' Text that matches no case, such as "email", falls out of the Select and the function
        ''' returns the enum's default value, the member numbered 0.
        ''' </summary>
        Public Function WhatIsMySendMode() As Device.Common.CEnumDefine.SendModeType
            ' mySendConfiguration and its AddressInfo must be non-Nothing, since both are
            ' dereferenced before any case is tested.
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
                ' "None" and the empty string are different: "None" maps to None, while "" means
                ' no mode has been registered.
                Case "None"
                    Return Device.Common.CEnumDefine.SendModeType.None
                ' VB string comparison treats Nothing as equal to "", so a mode that was never set
                ' also maps to NotRegistered.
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

        ''' <summary>
        ''' Only the exact texts "Scan" and "Fax" are recognized; anything else, including "",
        ''' Nothing or "scan", maps to DoNotCare.
        ''' </summary>
        Public Function WhatIsMySendGroup() As Device.Common.CEnumDefine.SendGroupType
            Select Case mySendConfiguration.SendGroup
                Case "Scan"
                    Return Device.Common.CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    Return Device.Common.CEnumDefine.SendGroupType.Fax
                Case Else
                    Return Device.Common.CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>
        ''' Convenience test built on WhatIsMySendGroup, so it shares its exact-match rule.
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean
            If WhatIsMySendGroup() = Device.Common.CEnumDefine.SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Same as IsSendGroupScan for the Fax group; a DoNotCare group gives False from both
        ''' tests.
        ''' </summary>
        Public Function IsSendGroupFax() As Boolean
            If WhatIsMySendGroup() = Device.Common.CEnumDefine.SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Reads the network-fax model text; only "Monochrome" and "Color" are matched, and any
        ''' other text returns the enum's default value, as in WhatIsMySendMode.
        ''' </summary>
        Public Function WhatIsMyTargetModel() As Device.Common.CEnumDefine.TargetModelType
            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return Device.Common.CEnumDefine.TargetModelType.Monochrome
                Case "Color"
                    Return Device.Common.CEnumDefine.TargetModelType.Color
            End Select
        End Function

#Region " Packaging "

        ''' <summary>
        ''' Column names of the package row, shared by every instance. Position i here names the
        ''' value that GetPackageDataRecord reads from paths(i), so adding, removing or reordering a
        ''' column means changing both lists at the same position.
        ''' </summary>
        Private Shared m_PackageDataName As Specialized.StringCollection

        ''' <summary>
        ''' The shared constructor runs once, before the first use of the class, so the name list is
        ''' complete before GetPackageHeader can read it.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName = New Specialized.StringCollection()
            With m_PackageDataName
                ' Header names differ from the property paths they label, for example
                ' "ProgramKeyNo" labels KeyNo and "SendGroup" labels SendConfiguration.SendGroup;
                ' only position ties them together.
                .Add("ProgramKeyNo")
                .Add("Name")
                .Add("SendGroup")
                .Add("SendMode")
                .Add("UseReferLicence")
                .Add("ReferPossibleLevel")
                .Add("ReferGroupNo")
                .Add("EMailTo")
                .Add("FTPUser")
                .Add("FTPPassword")
                .Add("FTPFolder")
                .Add("FTPAddress")
                .Add("FTPPortNo")
                .Add("FTPProxy")
                .Add("FTPAnonymous")
                .Add("FTPPassive")
                .Add("SMBHost")
                .Add("SMBUser")
                .Add("SMBPassword")
                .Add("SMBFolder")
                .Add("BoxName")
                .Add("BoxID")
                .Add("FaxPhoneNumber")
                .Add("IfaxTo")
                .Add("SipFaxPhoneNumber")
                .Add("IPAddressFaxHost")
                .Add("IPAddressFax PortNo")
                .Add("AbbrNo")
                .Add("GroupAbbrNo")
                .Add("SmimeData")
                .Add("FaxCapability")
                .Add("FaxCommLineAuto")
                .Add("FaxCommLineLine")
                .Add("FaxOverseas")
                .Add("FaxECM")
                .Add("FaxV34Modem")
                .Add("FaxCheck")
                .Add("NetworkFaxModel")
                .Add("IfaxCapability")
                .Add("Resol200_100")
                .Add("Resol200_200")
                .Add("Resol400_400")
                .Add("Resol600_600")
                .Add("FaxOriginalWidth1")
                .Add("FaxOriginalWidth2")
                .Add("FaxOriginalWidth3")
                .Add("Compression_Mh")
                .Add("Compression_Mr")
                .Add("Compression_Mmr")
                .Add("EnableScanSetting")
                .Add("EnableCommunicationSetting")
                .Add("JobName")
                .Add("ColorInfoAuto")
                .Add("ColorInfoMode")
                .Add("AutoExpo")
                .Add("Brightness")
                .Add("Density")
                .Add("MonochromeDensity")
                .Add("BackGroundDensity")
                .Add("DuplexMode")
                .Add("CoverAndDuplex")
                .Add("DividedReading")
                .Add("Thick")
                .Add("NoImageAreaErase")
                .Add("FullRangeImage")
                .Add("DoneStamp")
                .Add("OriginalOrientation")
                .Add("OriginalImage")
                .Add("OriginalSize_Auto")
                .Add("OriginalSize_SizeCode")
                .Add("OriginalSize_Dimension_X")
                .Add("OriginalSize_Dimension_Y")
                .Add("OriginalSize_FeedDirection")
                .Add("SpecialOriginModeType")
                .Add("Resolution")
                .Add("FileFormat")
                .Add("PdfMergeType")
                .Add("OutputPageMode")
                .Add("Zoom_Auto")
                .Add("Zoom_X")
                .Add("Zoom_Y")
                .Add("OriginalErase_FrameErase")
                .Add("OriginalErase_Center")
                .Add("OriginalErase_Top")
                .Add("OriginalErase_Bottom")
                .Add("OriginalErase_Right")
                .Add("OriginalErase_Left")
                .Add("Bind_Auto")
                .Add("Bind_Direction")
                .Add("BookCopy_Enable")
                .Add("BookCopy_BookCopyType")
                .Add("BookCopy_Bind")
                .Add("Stamp_Enable")
                .Add("Stamp_Only1stPage")
                .Add("Stamp_TypeSelect")
                .Add("Stamp_Type")
                .Add("Stamp_DownloadFileID")
                .Add("Stamp_Position")
                .Add("Stamp_Horizontal_Enable")
                .Add("Stamp_Horizontal_Direction")
                .Add("Stamp_Horizontal_Value")
                .Add("Stamp_Vertical_Enable")
                .Add("Stamp_Vertical_Direction")
                .Add("Stamp_Vertical_Value")
                .Add("Stamp_CharacterSize")
                .Add("Stamp_Color")
                .Add("DateStamp_Enable")
                .Add("DateStamp_Only1stPage")
                .Add("DateStamp_DateType")
                .Add("DateStamp_TimeType")
                .Add("DateStamp_CharacterPoint")
                .Add("DateStamp_Position")
                .Add("DateStamp_Horizontal_Enable")
                .Add("DateStamp_Horizontal_Direction")
                .Add("DateStamp_Horizontal_Value")
                .Add("DateStamp_Vertical_Enable")
                .Add("DateStamp_Vertical_Direction")
                .Add("DateStamp_Vertical_Value")
                .Add("DateStamp_Color")
                .Add("PageStamp_Enable")
                .Add("PageStamp_Type")
                .Add("PageStamp_StartPage")
                .Add("PageStamp_StartChapter")
                .Add("PageStamp_Position")
                .Add("PageStamp_Horizontal_Enable")
                .Add("PageStamp_Horizontal_Direction")
                .Add("PageStamp_Horizontal_Value")
                .Add("PageStamp_Vertical_Enable")
                .Add("PageStamp_Vertical_Direction")
                .Add("PageStamp_Vertical_Value")
                .Add("PageStamp_Color")
                .Add("PageStamp_CharacterPoint")
                .Add("HeaderFooterStamp_Enable")
                .Add("HeaderFooterStamp_HeaderFooterID")
                .Add("Notification")
                .Add("EmailModeTo")
                .Add("EmailInfoSubjectNo")
                .Add("EmailInfoContentsNo")
                .Add("Fcode")
                .Add("TxSUB")
                .Add("PasswordSend")
                .Add("TxPWD")
                .Add("Timer_Enable")
                .Add("TimeAccessValue_Hour")
                .Add("TimeAccessValue_Minute")
                .Add("WebDavUser")
                .Add("WebDavPassword")
                .Add("WebDavFolder")
                .Add("WebDavAddress")
                .Add("WebDavPortNo")
                .Add("WebDavProxy")
                .Add("WebDavSsl")
            End With
        End Sub

        ''' <summary>
        ''' Joins the column names with tabs and no trailing tab: the loop appends every name except
        ''' the last, each followed by a tab, then appends the last name alone, giving
        ''' "ProgramKeyNo&lt;TAB&gt;Name&lt;TAB&gt;...&lt;TAB&gt;WebDavSsl". The list must hold at
        ''' least one name or the final index is out of range.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim header As New Text.StringBuilder()
            For i As Integer = 0 To m_PackageDataName.Count - 2
                header.Append(m_PackageDataName(i) & ControlChars.Tab)
            Next
            header.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return header.ToString()
        End Function

        ''' <summary>
        ''' Builds the data row that matches GetPackageHeader: each dotted path is resolved against
        ''' this instance by CDataUtility.GetValueByPath and the values are joined by tabs in the
        ''' same order as the header names.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim buf As New Text.StringBuilder()
            Dim path As String
            ' Entry i of this array must describe the same setting as m_PackageDataName(i); for
            ' example entry 3, SendConfiguration.AddressInfo.SendMode, fills the "SendMode"
            ' column, and a shift in either list moves every later value under the wrong heading.
            Dim paths As String() = { _
                "KeyNo", _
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
                "SendConfiguration.NotificationMode.EmailMode.To", _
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
                "SendConfiguration.AddressInfo.WebDavMode.Ssl" _
            }
            ' Iterates by index rather than For Each so the last element can be recognized and
            ' given no trailing tab, matching the header's layout.
            For i As Integer = 0 To paths.Length - 1
                path = paths(i)
                ' The path text is passed as-is, so it must name the nested properties exactly as
                ' they are spelled on the settings classes.
                buf.Append(DataObjectUtility.CDataUtility.GetValueByPath(Me, path))
                ' For three paths the row reads "v0<TAB>v1<TAB>v2": a tab after every value except
                ' the last.
                If i <> paths.Length - 1 Then buf.Append(ControlChars.Tab)
            Next
            Return buf.ToString()
        End Function

        ''' <summary>
        ''' Header for the certificate row; its four columns line up with the four values built in
        ''' GetSmimePackageDataRecord.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader() As String
            Return ("AddressType" & ControlChars.Tab & "AddressNo" & ControlChars.Tab & "CertSize" & ControlChars.Tab & "CertData")
        End Function

        ''' <summary>
        ''' Builds one certificate row: a fixed "ProgramKey" address type, the raw key number, the
        ''' certificate size in bytes, and the certificate converted by
        ''' CDataUtility.ConvertHexDataToMimeData.
        ''' </summary>
        Public Function GetSmimePackageDataRecord() As String
            ' Stays 0 when no certificate data is present, so the size column then reads "0".
            Dim certSize As Integer = 0
            Dim certData As String = SendConfiguration.AddressInfo.CertificationData
            If SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
                ' The certificate is held as hex text with two characters per byte, so the byte
                ' count is half the length, for example a length of 4 gives 2. Convert.ToInt32
                ' rounds the halved Double to the nearest even number, so an odd length of 5 (2.5)
                ' gives 2 and 7 (3.5) gives 4.
                certSize = Convert.ToInt32(certData.Length / 2)
            End If
            ' KeyNo goes in unpadded, unlike DispKeyNo, so key "7" is written as "7" and not
            ' "007".
            Return "ProgramKey" & ControlChars.Tab & KeyNo & ControlChars.Tab & certSize & ControlChars.Tab & DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(certData)
        End Function

#End Region


        '----------------------------------------------
        ' Variable
        '----------------------------------------------
        Private myKeyNo As String = ""
        ''' <summary>
        ''' Starts as "" so Equals can call Name.Equals on a new instance; SetDefault keeps it "".
        ''' </summary>
        Private myName As String = ""
        ''' <summary>
        ''' No initializer: the constructor sets it to "On", and afterwards only the ReferAuthority
        ''' and IsEnableReferAuthority setters change it.
        ''' </summary>
        Private myReferAuthority As String
        ''' <summary>
        ''' Text form shared by EnableScanSetting and IsEnableScanSetting; starts as "" but the
        ''' constructor's SetDefault replaces that with "False".
        ''' </summary>
        Private myEnableScanSetting As String = ""
        ''' <summary>
        ''' Same shared text storage for the communication switch, also "False" after construction.
        ''' </summary>
        Private myEnableCommunicationSetting As String = ""
        ''' <summary>
        ''' The configuration objects are created here, before any constructor code runs, which is
        ''' what lets the constructor's SetDefault call their own SetDefault.
        ''' </summary>
        Private myJobCommonConfiguration As New Parameter.CJobCommonConfiguration()
        Private myScanConfiguration As New Parameter.CScanConfiguration()
        Private myPrintConfiguration As New Parameter.CPrintConfiguration()
        Private mySendConfiguration As New Parameter.CSendConfiguration()
        Private myFaxConfiguration As New Parameter.CFaxConfiguration()
        ''' <summary>
        ''' New keys start as NotRegistered, so IsEntry, IsEdited, IsError and IsExist are all False
        ''' until the state is set.
        ''' </summary>
        Private myEditFlag As Device.Common.CEnumDefine.EEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>
        ''' Left as Nothing here and filled by the constructor, so only instances built through New
        ''' are guaranteed to have one.
        ''' </summary>
        Private myReferLicence As Parameter.CReferLicence

    End Class
End Namespace
