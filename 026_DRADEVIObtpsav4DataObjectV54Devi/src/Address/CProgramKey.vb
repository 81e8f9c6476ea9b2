' Holds one program key entry: a set of string settings plus nested job, scan, print, send and fax
' configuration objects, with its XML type name set to ProgramKey. The constructor resets
' everything through SetDefault, then creates the licence object and switches refer authority on.
' Copy and Equals walk the same fields and hand each nested object to its own Copy or Equals.
' Properties marked XmlIgnore convert the stored strings into Booleans, padded text or enum
' values. Export is tab-separated: a shared list of column names gives the header row, and
' GetPackageDataRecord builds the matching data row from a parallel list of property paths; the
' S/MIME pair does the same for certificate data.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility
Imports System.Xml.Serialization

Namespace Address
    ''' <summary>
    ''' Only properties without XmlIgnore are serialized. The XmlIgnore ones below are computed from
    ''' fields, so any state that must survive an XML round trip has to live in a serialized
    ''' property.
    ''' </summary>
    <XmlTypeAttribute(TypeName:="ProgramKey")> _
    Public Class CProgramKey

#Region "メンバー変数定義"
        ''' <summary>
        ''' Key number is kept as text. DispKeyNo pads it only when it is numeric, and SetDefault
        ''' clears it only when asked to initialise.
        ''' </summary>
        Private myKeyNo As String = ""
        Private myName As String = ""
        ''' <summary>
        ''' No initializer here. The constructor sets it to REFERAUTHORITY_ON, and
        ''' IsEnableReferAuthority treats only that exact text as enabled.
        ''' </summary>
        Private myReferAuthority As String
        ''' <summary>
        ''' A Boolean kept as text. SetDefault assigns the Boolean False, which VB converts to the
        ''' string "False". IsEnableScanSetting parses it back, and Equals compares it without
        ''' regard to case.
        ''' </summary>
        Private myEnableScanSetting As String = ""
        ''' <summary>
        ''' Uses the same text-held Boolean scheme as myEnableScanSetting, read and written through
        ''' IsEnableCommunicationSetting.
        ''' </summary>
        Private myEnableCommunicationSetting As String = ""
        '2008/03/17 ジョブ共通項目追加
        Private myJobCommonConfiguration As New Parameter.CJobCommonConfiguration
        ''' <summary>
        ''' Each nested configuration is created with the instance. SetDefault resets these objects
        ''' in place, while Copy gives the new key its own copies of them.
        ''' </summary>
        Private myScanConfiguration As New Parameter.CScanConfiguration
        Private myPrintConfiguration As New Parameter.CPrintConfiguration
        Private mySendConfiguration As New Parameter.CSendConfiguration
        Private myFaxConfiguration As New Parameter.CFaxConfiguration
        ''' <summary>
        ''' Edit state drives IsEntry, IsEdited, IsError and IsExist. Copy carries it over, but
        ''' Equals does not compare it, so two keys that differ only in edit state are equal.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
        ''' <summary>
        ''' Created in the constructor rather than here. SetDefault never resets it, and Copy and
        ''' Equals call methods on it, so it must not be Nothing when they run.
        ''' </summary>
        Private myReferLicence As CReferLicence
#End Region

        ''' <summary>
        ''' Minimum width used by DispKeyNo, so key "7" displays as "007".
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3
        ''' <summary>
        ''' These two texts are the only values the IsEnableReferAuthority setter writes.
        ''' </summary>
        Public Const REFERAUTHORITY_ON As String = "On"
        Public Const REFERAUTHORITY_OFF As String = "Off"

#Region "プロパティ定義"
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
        ''' Each setter replaces the whole nested object, so a caller still holding the old
        ''' reference no longer affects this key.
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

        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Accepts Nothing, but Copy and Equals call methods on the stored licence, so a Nothing
        ''' here makes them fail.
        ''' </summary>
        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal value As CReferLicence)
                myReferLicence = value
            End Set
        End Property
#End Region

#Region "メソッド定義"
        ''' <summary>
        ''' Passes False so KeyNo and EditFlag keep their field initializers (empty and
        ''' NotRegistered) while all other settings get defaults. ReferLicence is created after
        ''' SetDefault, which never touches it.
        ''' </summary>
        Public Sub New()
            SetDefault(False)
            myReferLicence = New CReferLicence
            myReferAuthority = REFERAUTHORITY_ON 'デフォルト値Onを設定する（CSV取込のため）
        End Sub

        ''' <summary>
        ''' Builds a fresh instance and then overwrites its fields. Strings are assigned directly,
        ''' and nested objects come from their own Copy, so editing the copy's configuration does
        ''' not reach this key. The defaults made by the new instance's constructor are replaced by
        ''' these assignments.
        ''' </summary>
        Public Function Copy() As CProgramKey
            Dim tmpInfo As New CProgramKey
            With tmpInfo
                .KeyNo = Me.KeyNo
                .Name = Me.Name
                .EditFlag = Me.EditFlag
                .EnableScanSetting = Me.EnableScanSetting
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                .JobCommonConfiguration = Me.JobCommonConfiguration.Copy
                .ScanConfiguration = Me.ScanConfiguration.Copy
                .PrintConfiguration = Me.PrintConfiguration.Copy
                .SendConfiguration = Me.SendConfiguration.Copy
                .FaxConfiguration = Me.FaxConfiguration.Copy
                .ReferLicence = Me.ReferLicence.Copy
                ' Assigned last, replacing the "On" that the new instance's constructor set.
                .ReferAuthority = Me.ReferAuthority
            End With
            Return tmpInfo
        End Function

        ''' <summary>
        ''' Declared Overloads rather than Overrides, so it runs only when the argument is typed as
        ''' CProgramKey; Object.Equals keeps its default behaviour. Fields are checked in order, the
        ''' first mismatch returns False, and EditFlag is not compared.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CProgramKey) As Boolean
            ' objInfo and every compared string of this instance must be non-Nothing, because
            ' members are called on them. A Nothing KeyNo, Name or ReferAuthority on objInfo just
            ' makes String.Equals return False. On objInfo's enable flags, Nothing fails at
            ' ToLower.
            With objInfo
                ' KeyNo and Name are compared case-sensitively.
                If Me.KeyNo.Equals(.KeyNo) = False Then Return False
                If Me.Name.Equals(.Name) = False Then Return False
                ' Both sides are lower-cased, so "False" and "false" count as equal.
                If Me.EnableScanSetting.ToLower.Equals(.EnableScanSetting.ToLower) = False Then Return False
                If Me.EnableCommunicationSetting.ToLower.Equals(.EnableCommunicationSetting.ToLower) = False Then Return False
                If Me.JobCommonConfiguration.Equals(.JobCommonConfiguration) = False Then Return False
                If Me.ScanConfiguration.Equals(.ScanConfiguration) = False Then Return False
                If Me.PrintConfiguration.Equals(.PrintConfiguration) = False Then Return False
                If Me.SendConfiguration.Equals(.SendConfiguration) = False Then Return False
                If Me.FaxConfiguration.Equals(.FaxConfiguration) = False Then Return False
                If Me.ReferLicence.Equals(.ReferLicence) = False Then Return False
                ' Compared exactly, so "On" and "on" differ here.
                If Me.ReferAuthority.Equals(.ReferAuthority) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' With _DoInit True, the key number is also cleared and the entry returns to
        ''' NotRegistered. In both cases the name, both enable flags and all five nested
        ''' configurations are reset. ReferLicence and ReferAuthority keep their values.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            If _DoInit = True Then
                Me.myKeyNo = ""
                '新規追加時はここだけはDefaultは設定しない。カードリーダ登録時にnew CProgramKyeを行っているため。
                Me.myEditFlag = EEditFlag.NotRegistered
            End If
            Me.myName = ""
            ' The Boolean False becomes the text "False", which is what IsEnableScanSetting and
            ' IsEnableCommunicationSetting later parse back.
            Me.myEnableScanSetting = False
            Me.myEnableCommunicationSetting = False
            ' Resets the existing objects rather than replacing them, so references handed out
            ' earlier see the defaults.
            Me.myJobCommonConfiguration.SetDefault()
            Me.myScanConfiguration.SetDefault()
            Me.mySendConfiguration.SetDefault()
            Me.myFaxConfiguration.SetDefault()
            Me.myPrintConfiguration.SetDefault()
        End Sub

        ''' <summary>
        ''' Zero-pads a numeric key number to LENGTH_NUMBER characters: "5" gives "005" and "42"
        ''' gives "042". "1234" stays "1234" because PadLeft never shortens. Empty or non-numeric
        ''' text gives an empty string.
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property DispKeyNo() As String
            Get
                If IsNumeric(myKeyNo) = True Then
                    Return myKeyNo.PadLeft(LENGTH_NUMBER, "0")
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' Typed view over the stored text. The getter needs text that VB can convert to Boolean,
        ''' such as "True" or "False". The empty field initializer would not convert, which is why
        ''' the constructor runs SetDefault first. The setter writes CStr of the value, so "True" or
        ''' "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableCommunicationSetting() As Boolean
            Get
                Return CType(myEnableCommunicationSetting, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myEnableCommunicationSetting = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Applies the same conversion rules as IsEnableCommunicationSetting to the scan flag.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableScanSetting() As Boolean
            Get
                Return CType(myEnableScanSetting, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myEnableScanSetting = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Appended, Modified and Registered count as a present entry. Every other state, including
        ''' Deleted and NotRegistered, does not.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Appended, EEditFlag.Modified, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Counts pending changes: Modified, Deleted or Appended. Registered is present but
        ''' unchanged, and Deleted is changed but not present, so IsEntry and IsEdited overlap only
        ''' on Appended and Modified.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Deleted, EEditFlag.Appended
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Only OnError and OnErrorDuplicate count as errors.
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
        ''' True for present entries and for entries in error, so Deleted and NotRegistered give
        ''' False. Or evaluates both calls, but each only reads myEditFlag, so the result is the
        ''' same as with OrElse.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return Me.IsEntry() Or Me.IsError()
        End Function


        ''' <summary>
        ''' Only the exact text "On" reads as True; "Off", "on", an empty string or Nothing all read
        ''' as False. The setter writes one of the two constants, so after any set the field holds
        ''' "On" or "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableReferAuthority() As Boolean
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
        ''' Maps the address info's send mode text to SendModeType by exact, case-sensitive match.
        ''' An empty string means NotRegistered, which is separate from the explicit "None". A text
        ''' such as "email" in lower case matches no case.
        ''' </summary>
        Public Function WhatIsMySendMode() As SendModeType
            Select Case Me.SendConfiguration.AddressInfo.SendMode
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
                Case ""
                    Return SendModeType.NotRegistered
                Case "SipFax"
                    Return SendModeType.SipFax
                Case "IPAddressFax"
                    ' 2013.04.04 IPAddressFAX対応
                    Return SendModeType.IPAddressFax
                Case "WebDav"
                    Return SendModeType.WebDav
            End Select
        End Function

        ''' <summary>
        ''' Unlike WhatIsMySendMode, any text not listed here, including an empty string, maps to
        ''' DoNotCare.
        ''' </summary>
        Public Function WhatIsMySendGroup() As SendGroupType
            Select Case Me.SendConfiguration.SendGroup
                Case "Scan"
                    Return SendGroupType.Scan
                Case "Fax"
                    Return SendGroupType.Fax
                Case Else
                    Return SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>
        ''' Both helpers go through WhatIsMySendGroup, so its exact-match rule applies: "scan" in
        ''' lower case is not Scan.
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean
            Return WhatIsMySendGroup() = SendGroupType.Scan
        End Function

        Public Function IsSendGroupFax() As Boolean
            Return WhatIsMySendGroup() = SendGroupType.Fax
        End Function

        ''' <summary>
        ''' Reads the network fax model text, and only "Monochrome" and "Color" are mapped.
        ''' </summary>
        Public Function WhatIsMyTargetModel() As TargetModelType
            Select Case Me.FaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return TargetModelType.Monochrome
                Case "Color"
                    Return TargetModelType.Color
            End Select
        End Function
#End Region

#Region "パッケージデータ定義"
        ''' <summary>
        ''' Column names for the tab-separated export header, filled once by the shared constructor
        ''' before the class is first used. Position n here names column n of GetPackageDataRecord,
        ''' so any entry added or moved here needs its matching path at the same index in
        ''' myParameterName.
        ''' </summary>
        Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection
        Shared Sub New()
            With m_PackageDataName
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
                .Add("Compression_JpegColor")
                .Add("Compression_JpegGray")
                .Add("GroundAdjustmentMode")
                .Add("PageUnit")
                .Add("DateStamp_CharacterType")
                .Add("PageStamp_CharacterType")
                .Add("SearchablePdf_Enable")
                .Add("SearchablePdf_SelectLanguage")           ' 2012.08.08 'SearchablePdf_[Select Language]'追加
                .Add("SearchablePdf_DirectionCorrectionSetting")          '2013.01.23 TF項目追加
                .Add("OutlinePdf")                  ' 2013.01.29 TF項目追加
                .Add("EmailInfoAttachmentFileSetting")      ' 2013.01.30 TF項目追加
                .Add("PDF_A")                           ' 2013.01.30 TF項目追加
                .Add("LinearizedPdf")           ' 2013.01.30 TF項目追加
                .Add("OfficeOpenXml_OcrEnable")    ' 2013.01.30 TF項目追加
                .Add("OfficeOpenXml_SelectLanguage")        ' 2013.01.30 TF項目追加
                .Add("OfficeOpenXml_DirectionCorrectionSetting")   ' 2013.01.30 TF項目追加
                .Add("WhitePaperRemoval")   ' 2013.01.31 TF項目追加
                .Add("FaxResolution")   ' 2013.01.31 TF項目追加
                .Add("ThinPaperOriginMode")  ' 2013.01.31 TF項目追加
                .Add("DespeckleOriginMode")  ' 2013.01.31 TF項目追加
                .Add("SearchablePdfAutoFileName")  ' 2014.02.13 TF項目追加
                .Add("OfficeOpenXml_ OutputType")    ' 2013.04.26 TF項目追加
                .Add("SignatureSetting_Signature")      ' 2013.02.05 TF項目追加
                .Add("SignatureSetting_EncryptionLevel")    ' 2013.02.05 TF項目追加
            End With
        End Sub

        ''' <summary>
        ''' Joins all names with tabs and no trailing tab. The loop appends each name plus a tab for
        ''' every entry except the last, then appends the last alone. For names A, B, C the loop
        ''' writes A, tab, B, tab, and the final append adds C.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim myBuf As New System.Text.StringBuilder
            For pos As Integer = 0 To m_PackageDataName.Count - 2
                myBuf.Append(m_PackageDataName(pos) & vbTab)
            Next
            myBuf.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return myBuf.ToString
        End Function

        ''' <summary>
        ''' Produces one data row in header order. Each dotted path in myParameterName is passed,
        ''' together with this object, to GetValueByPath, and the result is appended. The path array
        ''' is rebuilt on every call.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim myBuf As New System.Text.StringBuilder
            Dim dataPos As Integer
            Dim strPropDataName As String

            ' Index n here must line up with entry n of m_PackageDataName. For example, index 2,
            ' SendConfiguration.SendGroup, feeds the SendGroup column, and index 3 feeds SendMode.
            Dim myParameterName() As String = _
                { _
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
                 "ScanConfiguration.SignatureSetting.EncryptionLevel" _
                }

            For dataPos = 0 To myParameterName.Length - 1
                strPropDataName = myParameterName(dataPos)
                myBuf.Append(GetValueByPath(Me, strPropDataName))

                ' Leaving out the tab after the last value gives the row as many fields as the
                ' header. With three paths the row is value, tab, value, tab, value.
                If dataPos <> myParameterName.Length - 1 Then
                    myBuf.Append(vbTab)
                End If
            Next

            Return myBuf.ToString
        End Function
#End Region

#Region "証明書パッケージデータ定義"
        ''' <summary>
        ''' Header for the certificate export, with four tab-separated columns in the order that
        ''' GetSmimePackageDataRecord writes them.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader() As String
            Return "AddressType" & vbTab & _
                   "AddressNo" & vbTab & _
                   "CertSize" & vbTab & _
                   "CertData"
        End Function

        ''' <summary>
        ''' Builds one certificate row: the literal address type ProgramKey, the key number, the
        ''' certificate size in bytes and the converted certificate data.
        ''' </summary>
        Public Function GetSmimePackageDataRecord() As String
            Dim dataSize As Integer
            Dim cert As String = SendConfiguration.AddressInfo.CertificationData
            ' When CertificationData is Nothing, dataSize keeps its default of 0.
            If SendConfiguration.AddressInfo.CertificationData Is Nothing = False Then
                ' The certificate is hex text with two characters per byte, so a 1024-character
                ' string gives 512. The division yields a Double, and Convert.ToInt32 rounds
                ' halves to even, so a length of 7 gives 3.5, which becomes 4, and a length of 5
                ' gives 2.
                dataSize = Convert.ToInt32(cert.Length / 2)
            End If
            ' The key number is written as stored, not padded through DispKeyNo, and dataSize
            ' becomes text through concatenation.
            Return "ProgramKey" & vbTab & Me.KeyNo & vbTab & dataSize & vbTab & ConvertHexDataToMimeData(cert)
        End Function
#End Region
    End Class
End Namespace
