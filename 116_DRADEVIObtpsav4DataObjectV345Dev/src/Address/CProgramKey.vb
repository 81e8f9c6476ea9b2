' Holds one program key entry with these parts: a key number and a name, text flags that enable
' scan and communication settings, an operation-authority switch stored as On/Off text, and owned
' job, scan, print, send, fax and licence configuration objects. The constructor builds the five
' configurations that SetDefault resets before calling it, because SetDefault changes those
' children in place. EditFlag tracks where the entry stands, and IsEntry, IsEdited, IsError and
' IsExist read it as predicates. For tab-separated export, the shared header list and the path
' array in GetPackageDataRecord are matched by position, and a second header/record pair writes an
' S/MIME certificate row. Copy duplicates every member including EditFlag, while Equals compares
' every member except EditFlag, passing each child configuration to its own Copy or Equals.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectUtility

Namespace Address
    ''' <summary>
    ''' プログラムキーオブジェクト（単数）
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="ProgramKey")> _
    Public Class CProgramKey

        ''' <summary>
        ''' Field initializers have already set KeyNo and Name to "" when this body runs. The steps
        ''' here must stay in this order: the five configuration objects must exist before
        ''' SetDefault(False) runs, since SetDefault calls SetDefault on each of them and would
        ''' throw on Nothing. ReferLicence and ReferAuthority are set last, and SetDefault never
        ''' touches them, so their values come only from these lines.
        ''' </summary>
        Public Sub New()

            ' 入力なし
            myEnableScanSetting = String.Empty
            ' The String.Empty values given to the two enable flags are placeholders only.
            ' SetDefault(False) below replaces both with the text "False", which the Boolean
            ' accessors IsEnableScanSetting and IsEnableCommunicationSetting can convert.
            myEnableCommunicationSetting = String.Empty
            myJobCommonConfiguration = New CJobCommonConfiguration
            myScanConfiguration = New CScanConfiguration
            myPrintConfiguration = New CPrintConfiguration
            mySendConfiguration = New CSendConfiguration
            myFaxConfiguration = New CFaxConfiguration
            ' SetDefault(False) leaves EditFlag and KeyNo alone, so this line is what makes a
            ' freshly built key start as NotRegistered. Until the flag changes, IsEntry, IsEdited,
            ' IsError and IsExist all return False.
            myEditFlag = EEditFlag.NotRegistered

            ' 設定あり（デフォルト設定）
            SetDefault(False)

            ' ReferLicence is built after SetDefault because SetDefault has no step for it; moving
            ' it earlier changes nothing, but removing it would make Copy and Equals throw on
            ' Nothing.
            myReferLicence = New CReferLicence
            ' A new key starts with operation authority switched on, so IsEnableReferAuthority
            ' reads True until a caller sets it off.
            myReferAuthority = REFERAUTHORITY_ON

        End Sub

#Region "メンバ"

        ''' <summary>
        ''' The key number as text. DispKeyNo pads it only when IsNumeric accepts it, and Equals
        ''' compares it case-sensitively.
        ''' </summary>
        Private myKeyNo As String = ""
        Private myName As String = ""
        ''' <summary>
        ''' Raw On/Off text behind IsEnableReferAuthority. Only the exact text "On" counts as
        ''' enabled.
        ''' </summary>
        Private myReferAuthority As String
        ''' <summary>
        ''' Stored as the text that CStr writes for a Boolean, so that CBool in IsEnableScanSetting
        ''' can read it back. Any other text written through the String property can make that
        ''' getter throw.
        ''' </summary>
        Private myEnableScanSetting As String
        Private myEnableCommunicationSetting As String
        Private myJobCommonConfiguration As CJobCommonConfiguration
        Private myScanConfiguration As CScanConfiguration
        Private myPrintConfiguration As CPrintConfiguration
        Private mySendConfiguration As CSendConfiguration
        Private myFaxConfiguration As CFaxConfiguration
        ''' <summary>
        ''' Lifecycle state read by IsEntry, IsEdited, IsError and IsExist. Copy carries it over but
        ''' Equals never compares it.
        ''' </summary>
        Private myEditFlag As EEditFlag
        Private myReferLicence As CReferLicence

        Public Property KeyNo() As String
            Get
                KeyNo = myKeyNo
            End Get
            Set(ByVal value As String)
                myKeyNo = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Name = myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>
        ''' The String view of the authority switch. It accepts any text, but IsEnableReferAuthority
        ''' treats everything other than the exact text "On", including "on" and Nothing, as off.
        ''' </summary>
        Public Property ReferAuthority() As String
            Get
                ReferAuthority = myReferAuthority
            End Get
            Set(ByVal value As String)
                myReferAuthority = value
            End Set
        End Property

        ''' <summary>
        ''' The String form kept for XML. IsEnableScanSetting, the Boolean form, is marked XmlIgnore
        ''' and reads and writes this same field.
        ''' </summary>
        Public Property EnableScanSetting() As String
            Get
                EnableScanSetting = myEnableScanSetting
            End Get
            Set(ByVal value As String)
                myEnableScanSetting = value
            End Set
        End Property

        Public Property EnableCommunicationSetting() As String
            Get
                EnableCommunicationSetting = myEnableCommunicationSetting
            End Get
            Set(ByVal value As String)
                myEnableCommunicationSetting = value
            End Set
        End Property

        ''' <summary>
        ''' The configuration properties hand out and accept the live child objects. Changes made
        ''' through a returned object change this key, and Copy is the way to get an independent
        ''' duplicate.
        ''' </summary>
        Public Property JobCommonConfiguration() As CJobCommonConfiguration
            Get
                JobCommonConfiguration = myJobCommonConfiguration
            End Get
            Set(ByVal value As CJobCommonConfiguration)
                myJobCommonConfiguration = value
            End Set
        End Property

        Public Property ScanConfiguration() As CScanConfiguration
            Get
                ScanConfiguration = myScanConfiguration
            End Get
            Set(ByVal value As CScanConfiguration)
                myScanConfiguration = value
            End Set
        End Property

        Public Property PrintConfiguration() As CPrintConfiguration
            Get
                PrintConfiguration = myPrintConfiguration
            End Get
            Set(ByVal value As CPrintConfiguration)
                myPrintConfiguration = value
            End Set
        End Property

        Public Property SendConfiguration() As CSendConfiguration
            Get
                SendConfiguration = mySendConfiguration
            End Get
            Set(ByVal value As CSendConfiguration)
                mySendConfiguration = value
            End Set
        End Property

        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                FaxConfiguration = myFaxConfiguration
            End Get
            Set(ByVal value As CFaxConfiguration)
                myFaxConfiguration = value
            End Set
        End Property

        ''' <summary>
        ''' Callers move this flag through its states. This class only resets it, in the constructor
        ''' and in SetDefault(True).
        ''' </summary>
        Public Property EditFlag() As EEditFlag
            Get
                EditFlag = myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

        Public Property ReferLicence() As CReferLicence
            Get
                ReferLicence = myReferLicence
            End Get
            Set(ByVal value As CReferLicence)
                myReferLicence = value
            End Set
        End Property

#End Region

#Region "定数"
        ''' <summary>キー番号の最大文字数</summary>
        Public Const LENGTH_NUMBER As Integer = 3

#Region "操作権限"

        ' 特殊表現
        ' あたかもEnableチェックボックスのように取り扱う。
        ''' <summary>操作権限がONであることを示す</summary>
        Public Const REFERAUTHORITY_ON As String = "On"
        ''' <summary>操作権限がOFFであることを示す</summary>
        Public Const REFERAUTHORITY_OFF As String = "Off"


#End Region

#Region "XMLに出力するときのVersioning"
        ''' <summary>
        ''' One shared list of export column names, filled once by the shared constructor before any
        ''' member of the type is used. Its order is the export column order: entry i must describe
        ''' the value GetPackageDataRecord reads from path i. Adding or moving a column means
        ''' changing both lists at the same position.
        ''' </summary>
        Private Shared m_PackageDataName As StringCollection
        ''' <summary>
        ''' Runs once per application domain before the first access to CProgramKey.
        ''' GetPackageHeader can therefore rely on the list being non-empty when it indexes Count -
        ''' 1.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName = New StringCollection()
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
            m_PackageDataName.Add("FaxV345Modem")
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
        ''' Joins the shared column names with tabs and puts no tab after the last one. For the
        ''' three names "ProgramKeyNo", "Name" and "SendGroup", the loop appends the first two each
        ''' followed by a tab, and the final Append adds "SendGroup", giving
        ''' "ProgramKeyNo&lt;TAB&gt;Name&lt;TAB&gt;SendGroup".
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim strPackageHeader As New StringBuilder
            ' Stopping at Count - 2 leaves the last name for the Append that follows, so the
            ' header has no trailing tab. With a list of n names, the result holds n - 1 tabs.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                strPackageHeader.Append(m_PackageDataName.Item(i) & vbTab)
            Next
            strPackageHeader.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return strPackageHeader.ToString
        End Function



        ''' <summary>
        ''' Builds one tab-separated data row for this key, matching GetPackageHeader column for
        ''' column. Each entry in the path array is a dotted member path that starts at this object,
        ''' such as "SendConfiguration.AddressInfo.SendMode", and the order of the array is the
        ''' column order.
        ''' </summary>
        Public Function GetPackageDataRecord() As String

            Dim strPackageData As New StringBuilder
            Dim strTarget As String
            Dim strPropertyName As String() = {"KeyNo", "Name", _
            "SendConfiguration.SendGroup", "SendConfiguration.AddressInfo.SendMode", _
            "ReferLicence.UseReferLicence", "ReferLicence.ReferPossibleLevel", "ReferLicence.ReferGroupNo", _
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
            "FaxConfiguration.FaxCommonMode.V345Modem", _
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
            "SendConfiguration.AddressInfo.WebDavMode.Ssl"}

            ' Each path is resolved against this instance by CDataUtility.GetValueByPath, and the
            ' results are appended in array order.
            For i As Integer = 0 To strPropertyName.Length - 1
                strTarget = strPropertyName(i)
                strPackageData.Append(CDataUtility.GetValueByPath(Me, strTarget))
                ' A tab follows every value except the last, mirroring GetPackageHeader. Three
                ' paths resolving to "001", "Key" and "Scan" give "001<TAB>Key<TAB>Scan".
                If i <> (strPropertyName.Length - 1) Then strPackageData.Append(vbTab)
            Next
            Return strPackageData.ToString
        End Function


        ''' <summary>
        ''' Fixed header for the certificate export row. Its four columns line up with the four
        ''' fields joined by GetSmimePackageDataRecord.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader() As String
            Return "AddressType" + vbTab + "AddressNo" + vbTab + "CertSize" + vbTab + "CertData"
        End Function

        ''' <summary>
        ''' Builds the certificate row: the literal "ProgramKey", this key's KeyNo, a size count,
        ''' and the text returned by CDataUtility.ConvertHexDataToMimeData for the certificate data.
        ''' </summary>
        Public Function GetSmimePackageDataRecord() As String
            Dim miCertSize As Integer = 0
            Dim mstrSendSmimeData As String = Me.SendConfiguration.AddressInfo.CertificationData
            ' The size is half the length of the stored string. A 512-character value gives 256.
            ' Convert.ToInt32 rounds a Double half to even, so 5 characters give 2 and 7 give 4.
            ' When the data is Nothing the size stays 0, but the Nothing value is still passed to
            ' the converter on the next line.
            If Me.SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then miCertSize = Convert.ToInt32(mstrSendSmimeData.Length / 2)
            Return "ProgramKey" & vbTab & Me.KeyNo & vbTab & miCertSize & vbTab & CDataUtility.ConvertHexDataToMimeData(mstrSendSmimeData)
        End Function

#End Region

#End Region

#Region "メソッド"

        ''' <summary>
        ''' Builds a fresh CProgramKey, whose constructor first sets defaults, then overwrites every
        ''' member. The strings are shared, since .NET strings are immutable. The six configuration
        ''' objects are duplicated through their own Copy methods, so editing the copy's children
        ''' leaves this key unchanged. Every configuration property, including ReferLicence, must be
        ''' non-Nothing here or the matching Copy call throws.
        ''' </summary>
        Public Function Copy() As CProgramKey

            ' Copy関数が機能する入力であること。
            ' 参照権限
            ' 操作権限

            Dim objInfo As New CProgramKey
            ' EditFlag is copied too, so a copy of a Modified key is also Modified and reports the
            ' same IsEntry and IsEdited results.
            With objInfo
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
                .ReferLicence = ReferLicence.Copy
                .ReferAuthority = ReferAuthority
            End With

            Copy = objInfo

        End Function

        ''' <summary>
        ''' Compares member by member and stops at the first difference. objInfo must not be
        ''' Nothing, and the string members on this instance must not be Nothing, or the .Equals
        ''' calls throw. EditFlag is not compared, so a Registered key and its Modified copy with
        ''' the same values are equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CProgramKey) As Boolean

            ' 比較相手がNothingでないこと。
            ' 自身が初期値か比較相手が初期値かは関数結果に影響する。

            With objInfo
                ' KeyNo and Name use String.Equals, which is ordinal and case-sensitive, so "Key"
                ' and "key" differ.
                If KeyNo.Equals(.KeyNo) = False _
                Then
                    Equals = False
                ElseIf Name.Equals(.Name) = False _
                Then
                    Equals = False
                ElseIf EnableScanSetting.ToLower.Equals(.EnableScanSetting.ToLower) = False _
                Then
                    Equals = False
                ElseIf EnableCommunicationSetting.ToLower.Equals(.EnableCommunicationSetting.ToLower) = False _
                Then
                    Equals = False
                ElseIf JobCommonConfiguration.Equals(.JobCommonConfiguration) = False _
                Then
                    Equals = False
                ElseIf ScanConfiguration.Equals(.ScanConfiguration) = False _
                Then
                    Equals = False
                ElseIf PrintConfiguration.Equals(.PrintConfiguration) = False _
                Then
                    Equals = False
                ElseIf SendConfiguration.Equals(.SendConfiguration) = False _
                Then
                    Equals = False
                ElseIf FaxConfiguration.Equals(.FaxConfiguration) = False _
                Then
                    Equals = False
                ElseIf ReferLicence.Equals(.ReferLicence) = False _
                Then
                    Equals = False
                ElseIf ReferAuthority.Equals(.ReferAuthority) = False _
                Then
                    Equals = False
                Else
                    Equals = True
                End If
            End With

        End Function

        ''' <summary>
        ''' With _DoInit True, KeyNo returns to "" and EditFlag to NotRegistered, giving a full
        ''' reset. With False, KeyNo and EditFlag keep their values and only the content is reset.
        ''' In both modes Name and the enable flags are cleared, and the five configurations reset
        ''' in place. ReferLicence and ReferAuthority are left unchanged either way.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)

            ' _DoInit = True 初期値のデフォルト回復として動作する。
            ' _DoInit = False ゲートウェイ装置などから新規データを受信した場合としてデフォルト回復する(Key情報は対象外)。

            ' EditFlagはInit=Trueで、それ以外の属性はFalseでデフォルト設定される。

            If _DoInit = True Then
                myKeyNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If

            myName = ""
            ' CStr(False) writes the text that CBool can read back, so IsEnableScanSetting and
            ' IsEnableCommunicationSetting return False right after a reset instead of throwing on
            ' empty text.
            myEnableScanSetting = CStr(False)
            myEnableCommunicationSetting = CStr(False)
            ' The reset runs on the existing child objects. Anyone already holding a reference to
            ' one of them sees the defaults too, and each field must be non-Nothing at this point.
            myJobCommonConfiguration.SetDefault()
            myScanConfiguration.SetDefault()
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myPrintConfiguration.SetDefault()
        End Sub

        ''' <summary>
        ''' Display form of the key number, left out of XML. A numeric KeyNo is left-padded with
        ''' zeros to LENGTH_NUMBER digits, so "7" becomes "007" and "42" becomes "042". PadLeft
        ''' never shortens text, so "1234" stays "1234". Text that IsNumeric rejects, such as "A1"
        ''' or "", gives "".
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property DispKeyNo() As String

            ' KeyNoが数値である場合だけ先頭0付き3桁文字列を返す。

            Get
                If IsNumeric(myKeyNo) = True Then
                    DispKeyNo = myKeyNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    DispKeyNo = ""
                End If
            End Get

        End Property

        ''' <summary>
        ''' A Boolean view over the EnableCommunicationSetting text, left out of XML so that only
        ''' the String form is serialized. The setter always writes CStr text that the getter can
        ''' convert back. Text put in through the String property that CBool cannot read makes the
        ''' getter throw InvalidCastException.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableCommunicationSetting() As Boolean
            ' bool型アクセサ
            ' このEnableCommunicationSettingはXMLには出力されない。
            Get
                IsEnableCommunicationSetting = CBool(myEnableCommunicationSetting)
            End Get
            Set(ByVal value As Boolean)
                myEnableCommunicationSetting = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Works the same way as IsEnableCommunicationSetting, over the EnableScanSetting text.
        ''' After SetDefault the field holds "False", so the getter returns False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableScanSetting() As Boolean
            ' bool型アクセサ
            ' このEnableScanSettingはXMLには出力されない。
            Get
                IsEnableScanSetting = CBool(myEnableScanSetting)
            End Get
            Set(ByVal value As Boolean)
                myEnableScanSetting = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' True only for Modified, Appended and Registered. Deleted returns False, and so does
        ''' every other state, including NotRegistered, OnError and OnErrorDuplicate.
        ''' </summary>
        Public Function IsEntry() As Boolean

            ' メモリ上で存在していればTrue
            ' 削除(ファイル上も反映中)ならFalseと考えてもよい。

            Select Case myEditFlag
                Case EEditFlag.Modified, _
                      EEditFlag.Appended, _
                     EEditFlag.Registered
                    IsEntry = True
                Case EEditFlag.Deleted
                    IsEntry = False
                Case Else
                    IsEntry = False
            End Select

        End Function

        ''' <summary>
        ''' True for Modified, Appended and Deleted. These are the states in which memory and file
        ''' differ. Registered, NotRegistered and the error states return False.
        ''' </summary>
        Public Function IsEdited() As Boolean

            ' 編集されてメモリとファイルに不整合ならTrue

            Select Case myEditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Deleted
                    IsEdited = True
                Case Else
                    IsEdited = False
            End Select

        End Function

        ''' <summary>
        ''' True only while the flag is OnError or OnErrorDuplicate, meaning a validation run marked
        ''' the entry as failing and the flag has not moved on since.
        ''' </summary>
        Public Function IsError() As Boolean

            ' バリデーションロジック実行後にエラー判定となっており、その状態のままの場合にTrue

            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    IsError = True
                Case Else
                    IsError = False
            End Select

        End Function

        ''' <summary>
        ''' True when the entry is live or in an error state. A NotRegistered or Deleted key returns
        ''' False. Or evaluates both calls every time; both are side-effect-free flag checks.
        ''' </summary>
        Public Function IsExist() As Boolean

            ' エラー状態を含み、データが存在するので文字列リストに表示できればTrue

            IsExist = IsEntry() Or IsError()

        End Function

        ''' <summary>
        ''' Boolean view of ReferAuthority, left out of XML. Only the exact, case-sensitive text
        ''' "On" reads True, while "on", "Off", "" and Nothing read False. The setter writes only
        ''' "On" or "Off", so a round trip through this property turns any other text into one of
        ''' those two.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableReferAuthority() As Boolean

            Get
                If myReferAuthority = REFERAUTHORITY_ON Then
                    IsEnableReferAuthority = True
                Else
                    IsEnableReferAuthority = False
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
        ''' Maps the send configuration's SendMode text to SendModeType by exact, case-sensitive
        ''' match, so "email" matches nothing. An empty SendMode gives NotRegistered, and so does
        ''' Nothing, because VB string comparison treats Nothing as "". Text matching no case
        ''' reaches Case Else and the function ends without a Return, which yields SendModeType's
        ''' zero value.
        ''' </summary>
        Function WhatIsMySendMode() As SendModeType

            ' 送信モードの定義型を返す

            Select Case mySendConfiguration.AddressInfo.SendMode
                Case "Email" : Return SendModeType.Email
                Case "Ftp" : Return SendModeType.Ftp
                Case "Smb" : Return SendModeType.Smb
                Case "Fax" : Return SendModeType.Fax
                Case "Box" : Return SendModeType.Box
                Case "Ifax" : Return SendModeType.Ifax
                Case "Abbr" : Return SendModeType.Abbr
                Case "GroupAbbr" : Return SendModeType.GroupAbbr
                Case "UniversalSend" : Return SendModeType.UniversalSend
                Case "None" : Return SendModeType.None
                Case "" : Return SendModeType.NotRegistered
                Case "SipFax" : Return SendModeType.SipFax
                Case "IPAddressFax" : Return SendModeType.IPAddressFax
                Case "WebDav" : Return SendModeType.WebDav
                Case Else
            End Select

        End Function

        ''' <summary>
        ''' Maps SendGroup text case-sensitively: "Scan" and "Fax" give their own types, and any
        ''' other text, including "scan", "", or Nothing, gives DoNotCare.
        ''' </summary>
        Function WhatIsMySendGroup() As SendGroupType
            Select Case mySendConfiguration.SendGroup
                Case "Scan" : Return SendGroupType.Scan
                Case "Fax" : Return SendGroupType.Fax
                Case Else : Return SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>
        ''' グループタイプがScanかを返す
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean

            ' Goes through WhatIsMySendGroup, so the same case-sensitive matching applies; "scan"
            ' returns False.
            If WhatIsMySendGroup() = SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' グループタイプがFaxかを返す
        ''' </summary>
        Public Function IsSendGroupFax() As Boolean

            ' Same rule as IsSendGroupScan: only the exact text "Fax" returns True.
            If WhatIsMySendGroup() = SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Maps NetworkFaxMode.Model text case-sensitively to TargetModelType. Only "Monochrome"
        ''' and "Color" have cases. Any other value ends the function without a Return, so the
        ''' result is TargetModelType's zero value.
        ''' </summary>
        Function WhatIsMyTargetModel() As TargetModelType
            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome" : Return TargetModelType.Monochrome
                Case "Color" : Return TargetModelType.Color
            End Select
        End Function

#End Region

    End Class

End Namespace
