' Holds one program key entry: a key number, a name, two change-permission flags, an edit state, a
' refer-authority setting and nested job, scan, print, send, fax and refer-licence configuration
' objects. The shared name list built by the static constructor and the path array in
' GetPackageDataRecord are parallel lists, so GetPackageHeader and GetPackageDataRecord together
' write a tab-separated header line and matching value lines. GetSmimePackageHeader and
' GetSmimePackageDataRecord do the same for certificate data. The constructor runs SetDefault
' before it creates the refer licence and sets ReferAuthority, and Copy and Equals both visit the
' scalar settings and each nested configuration. Methods such as IsEntry, IsError and
' WhatIsMySendMode turn the stored EditFlag and text settings into Boolean or enum answers.
Imports DRADEVIO.bt.psa.v4.DataObjectUtility

Namespace Address
    ''' <summary>
    ''' プログラムキー情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="ProgramKey")> _
    Public Class CProgramKey

        ''' <summary>プログラムキー番号の桁数</summary>
        Public Const LENGTH_NUMBER As Integer = 3

        ''' <summary>基本アドレス帳の読み出し権限「許可」</summary>
        Public Const REFERAUTHORITY_ON As String = "On"

        ''' <summary>基本アドレス帳の読み出し権限「許可しない」</summary>
        Public Const REFERAUTHORITY_OFF As String = "Off"

#Region "PackageHeader/PackageRecordの定義"
        ''' <summary>PackageDataヘッダー名称リスト</summary>
        Private Shared m_PackageDataName As Specialized.StringCollection

        ''' <summary>
        ''' staticコンストラクタ (このクラス初回利用時一度だけ呼ばれる)
        ''' </summary>
        ''' <remarks></remarks>
        Shared Sub New()
            ' Runs once, before the class is first used, so the list is built a single time and
            ' shared by every instance. The order of the Add calls is the column order of the
            ' header line. The name at position n labels the value that GetPackageDataRecord reads
            ' from paths(n), so adding, removing or moving a column means changing both lists at
            ' the same position.
            m_PackageDataName = New Specialized.StringCollection

            ' Entries are column labels, not property names: ProgramKeyNo labels the value read
            ' from KeyNo, and EMailTo at position 7 labels
            ' SendConfiguration.AddressInfo.EmailMode.ToInfo.
            m_PackageDataName.Add("ProgramKeyNo")
            m_PackageDataName.Add("Name")
            m_PackageDataName.Add("SendGroup")
            m_PackageDataName.Add("SendMode")
            m_PackageDataName.Add("UseReferLicence")
            m_PackageDataName.Add("ReferPossibleLevel")
            m_PackageDataName.Add("ReferGroupNo")
            m_PackageDataName.Add("EMailTo")
            ' FTPUser is at position 8 and pairs with
            ' SendConfiguration.AddressInfo.FtpServerMode.User, which is also paths(8). The SMB,
            ' box, fax and later WebDav blocks follow the same one-to-one pattern.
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
            ' Fcode labels FaxConfiguration.FaxSendMode.FCode, the first of the fax send columns
            ' that run through the timer hour and minute.
            m_PackageDataName.Add("Fcode")
            m_PackageDataName.Add("TxSUB")
            m_PackageDataName.Add("PasswordSend")
            m_PackageDataName.Add("TxPWD")
            m_PackageDataName.Add("Timer_Enable")
            m_PackageDataName.Add("TimeAccessValue_Hour")
            m_PackageDataName.Add("TimeAccessValue_Minute")
            ' The WebDav columns come after the fax timer columns rather than beside the FTP and
            ' SMB ones, because column order follows this list and not topic. Adding new columns
            ' at the end leaves every earlier column at the same position.
            m_PackageDataName.Add("WebDavUser")
            m_PackageDataName.Add("WebDavPassword")
            m_PackageDataName.Add("WebDavFolder")
            m_PackageDataName.Add("WebDavAddress")
            m_PackageDataName.Add("WebDavPortNo")
            m_PackageDataName.Add("WebDavProxy")
            m_PackageDataName.Add("WebDavSsl")
            ' The JPEG compression columns sit apart from the MH, MR and MMR compression columns
            ' for the same reason: position in this list, not grouping, decides where a value
            ' lands.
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
        ''' パッケージデータのヘッダーレコードを取得
        ''' </summary>
        ''' <returns>パッケージデータのヘッダーレコード</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetPackageHeader() As String
            'JIRA1815 デリミタをタブに変更
            Dim line As New System.Text.StringBuilder
            ' The loop stops at Count - 2, so every name except the last gets a trailing tab, and
            ' the next statement appends the last name without one. For names A, B and C the
            ' result is A<tab>B<tab>C with no tab at the end. The static constructor fills the
            ' list before any call, so it is not empty here.
            For i As Integer = 0 To m_PackageDataName.Count - 2 '最後のデータ名の末尾以外
                line.Append(m_PackageDataName.Item(i) + vbTab)
            Next
            line.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return line.ToString
        End Function

        ''' <summary>
        ''' パッケージデータのデータレコードを取得
        ''' </summary>
        ''' <returns>パッケージデータのデータレコード</returns>
        ''' <remarks></remarks>
        Public Overloads Function GetPackageDataRecord() As String
            'JIRA1815 デリミタをタブに変更

            Dim line As New System.Text.StringBuilder

            Dim path As String
            ' Each path is a dotted member chain that starts at this instance, listed in the same
            ' order as the header names; for example, paths(8) ends in FtpServerMode.User and
            ' fills the FTPUser column. The array is rebuilt on every call. Its length must equal
            ' the header name count, or values and labels fall out of line from the first mismatch
            ' onward.
            Dim paths As String() = New String() {"KeyNo", "Name", "SendConfiguration.SendGroup", "SendConfiguration.AddressInfo.SendMode", "ReferLicence.UseReferLicence", "ReferLicence.ReferPossibleLevel", "ReferLicence.ReferGroupNo", "SendConfiguration.AddressInfo.EmailMode.ToInfo", "SendConfiguration.AddressInfo.FtpServerMode.User", "SendConfiguration.AddressInfo.FtpServerMode.Password", "SendConfiguration.AddressInfo.FtpServerMode.Folder", "SendConfiguration.AddressInfo.FtpServerMode.Address", "SendConfiguration.AddressInfo.FtpServerMode.PortNo", "SendConfiguration.AddressInfo.FtpServerMode.Proxy", "SendConfiguration.AddressInfo.FtpServerMode.Anonymous", "SendConfiguration.AddressInfo.FtpServerMode.Passive", "SendConfiguration.AddressInfo.SmbMode.Host", "SendConfiguration.AddressInfo.SmbMode.User", "SendConfiguration.AddressInfo.SmbMode.Password", "SendConfiguration.AddressInfo.SmbMode.Folder", "SendConfiguration.AddressInfo.BoxMode.Name", "SendConfiguration.AddressInfo.BoxMode.BoxID", "SendConfiguration.AddressInfo.FaxMode.PhoneNumber", "SendConfiguration.AddressInfo.IfaxMode.ToInfo", "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber", "SendConfiguration.AddressInfo.IPAddressFaxMode.Host", "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo", "SendConfiguration.AddressInfo.AbbrNo", "SendConfiguration.AddressInfo.GroupAbbrNo", "SendConfiguration.AddressInfo.SmimeData", "FaxConfiguration.FaxCommonMode.FaxCapability", "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo", "FaxConfiguration.FaxCommonMode.CommLine.CommLine", "FaxConfiguration.FaxCommonMode.Overseas", "FaxConfiguration.FaxCommonMode.Ecm", "FaxConfiguration.FaxCommonMode.V34Modem", "FaxConfiguration.FaxCommonMode.Check", "FaxConfiguration.NetworkFaxMode.Model", "FaxConfiguration.IfaxMode.Capability.IfaxCapability", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600", "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1", "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2", "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3", "FaxConfiguration.IfaxMode.Capability.Compression.Mh", "FaxConfiguration.IfaxMode.Capability.Compression.Mr", "FaxConfiguration.IfaxMode.Capability.Compression.Mmr", "EnableScanSetting", "EnableCommunicationSetting", "JobCommonConfiguration.JobInfo.JobName", "JobCommonConfiguration.ColorInfo.AutoInfo", "JobCommonConfiguration.ColorInfo.Mode", "JobCommonConfiguration.ImageAdjust.AutoExpo", "JobCommonConfiguration.ImageAdjust.Brightness", "JobCommonConfiguration.ImageAdjust.Density", "JobCommonConfiguration.ImageAdjust.MonochromeDensity", "JobCommonConfiguration.ImageAdjust.BackGroundDensity", "ScanConfiguration.DuplexMode", "ScanConfiguration.CoverAndDuplex", "ScanConfiguration.DividedReading", "ScanConfiguration.Thick", "ScanConfiguration.NoImageAreaErase", "ScanConfiguration.FullRangeImage", "ScanConfiguration.DoneStamp", "ScanConfiguration.OriginalOrientation.Direction", "ScanConfiguration.OriginalImage.Type", "ScanConfiguration.OriginalSize.AutoInfo", "ScanConfiguration.OriginalSize.SizeCode", "ScanConfiguration.OriginalSize.Dimension.X", "ScanConfiguration.OriginalSize.Dimension.Y", "ScanConfiguration.OriginalSize.FeedDirection", "ScanConfiguration.SpecialOriginModeType", "ScanConfiguration.Resolution.Type", "ScanConfiguration.FileFormat", "ScanConfiguration.PdfMergeType", "ScanConfiguration.OutputPageMode", "ScanConfiguration.Zoom.AutoInfo", "ScanConfiguration.Zoom.XYZoom.X", "ScanConfiguration.Zoom.XYZoom.Y", "ScanConfiguration.OriginalErase.FrameErase", "ScanConfiguration.OriginalErase.Center", "ScanConfiguration.OriginalErase.Top", "ScanConfiguration.OriginalErase.Bottom", "ScanConfiguration.OriginalErase.Right", "ScanConfiguration.OriginalErase.Left", "ScanConfiguration.Bind.AutoInfo", "ScanConfiguration.Bind.Direction", "ScanConfiguration.BookCopy.Enable", "ScanConfiguration.BookCopy.BookCopyType", "ScanConfiguration.BookCopy.Bind", "PrintConfiguration.TextPrintInfo.Stamp.Enable", "PrintConfiguration.TextPrintInfo.Stamp.Only1stPage", "PrintConfiguration.TextPrintInfo.Stamp.TypeSelect", "PrintConfiguration.TextPrintInfo.Stamp.Type", "PrintConfiguration.TextPrintInfo.Stamp.DownloadFileID", "PrintConfiguration.TextPrintInfo.Stamp.Position", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Enable", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Direction", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Value", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Enable", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Direction", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Value", "PrintConfiguration.TextPrintInfo.Stamp.CharacterSize", "PrintConfiguration.TextPrintInfo.Stamp.Color", "PrintConfiguration.TextPrintInfo.DateStamp.Enable", "PrintConfiguration.TextPrintInfo.DateStamp.Only1stPage", "PrintConfiguration.TextPrintInfo.DateStamp.DateType", "PrintConfiguration.TextPrintInfo.DateStamp.TimeType", "PrintConfiguration.TextPrintInfo.DateStamp.CharacterPoint", "PrintConfiguration.TextPrintInfo.DateStamp.Position", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Enable", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Direction", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Value", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Enable", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Direction", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Value", "PrintConfiguration.TextPrintInfo.DateStamp.Color", "PrintConfiguration.TextPrintInfo.PageStamp.Enable", "PrintConfiguration.TextPrintInfo.PageStamp.Type", "PrintConfiguration.TextPrintInfo.PageStamp.StartPage", "PrintConfiguration.TextPrintInfo.PageStamp.StartChapter", "PrintConfiguration.TextPrintInfo.PageStamp.Position", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Enable", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Direction", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Value", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Enable", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Direction", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Value", "PrintConfiguration.TextPrintInfo.PageStamp.Color", "PrintConfiguration.TextPrintInfo.PageStamp.CharacterPoint", "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable", "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID", "SendConfiguration.NotificationMode.Notification", "SendConfiguration.NotificationMode.EmailMode.ToInfo", "SendConfiguration.EmailInfo.SubjectNo", "SendConfiguration.EmailInfo.ContentsNo", "FaxConfiguration.FaxSendMode.FCode", "FaxConfiguration.FaxSendMode.TxSUB", "FaxConfiguration.FaxSendMode.PasswordSend", "FaxConfiguration.FaxSendMode.TxPWD", "FaxConfiguration.FaxSendMode.Timer.Enable", "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour", "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute", "SendConfiguration.AddressInfo.WebDavMode.User", "SendConfiguration.AddressInfo.WebDavMode.Password", "SendConfiguration.AddressInfo.WebDavMode.Folder", "SendConfiguration.AddressInfo.WebDavMode.Address", "SendConfiguration.AddressInfo.WebDavMode.PortNo", "SendConfiguration.AddressInfo.WebDavMode.Proxy", "SendConfiguration.AddressInfo.WebDavMode.Ssl", "FaxConfiguration.IfaxMode.Capability.Compression.JpegColor", "FaxConfiguration.IfaxMode.Capability.Compression.JpegGray", "JobCommonConfiguration.ImageAdjust.GroundAdjustmentMode", "ScanConfiguration.PageUnit", "PrintConfiguration.TextPrintInfo.DateStamp.CharacterType", "PrintConfiguration.TextPrintInfo.PageStamp.CharacterType", "ScanConfiguration.SearchablePdf.Enable", "ScanConfiguration.SearchablePdf.SelectLanguage", "ScanConfiguration.SearchablePdf.DirectionCorrectionSetting", "ScanConfiguration.OutlinePdf", "SendConfiguration.EmailInfo.AttachmentFileSetting", "ScanConfiguration.Pdf_A", "ScanConfiguration.LinearizedPdf", "ScanConfiguration.OfficeOpenXml.OcrEnable", "ScanConfiguration.OfficeOpenXml.SelectLanguage", "ScanConfiguration.OfficeOpenXml.DirectionCorrectionSetting", "ScanConfiguration.WhitePaperRemoval", "ScanConfiguration.FaxResolution.Type", "ScanConfiguration.ThinPaperOriginMode", "ScanConfiguration.DespeckleOriginMode", "ScanConfiguration.SearchablePdf.SearchablePdfAutoFileName", "ScanConfiguration.OfficeOpenXml.OutputType", "ScanConfiguration.SignatureSetting.Signature", "ScanConfiguration.SignatureSetting.EncryptionLevel"
            }
            For n As Integer = 0 To paths.Length - 1
                path = paths(n)
                ' CDataUtility.GetValueByPath receives this instance and the dotted path, and its
                ' result is appended as the column text. What it yields for a member that is
                ' Nothing is decided inside CDataUtility.
                line.Append(CDataUtility.GetValueByPath(Me, path))
                '最後のデータ名の末尾以外はタブを付加
                If (n <> paths.Length - 1) Then
                    line.Append(vbTab)
                End If
            Next

            Return line.ToString
        End Function

        ''' <summary>
        ''' SMIMEデータのヘッダーレコードを取得
        ''' </summary>
        ''' <returns>SMIMEデータのヘッダーレコード</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetSmimePackageHeader() As String
            'JIRA1815 デリミタをタブに変更
            Return "AddressType" + vbTab + "AddressNo" + vbTab + "CertSize" + vbTab + "CertData"
        End Function

        ''' <summary>
        ''' SMIMEデータのデータレコードを取得
        ''' </summary>
        ''' <returns>SMIMEデータのデータレコード</returns>
        ''' <remarks></remarks>
        Public Overloads Function GetSmimePackageDataRecord() As String
            'JIRA1815 デリミタをタブに変更
            Dim certDataSize As Integer = 0
            ' The certificate text is handed to ConvertHexDataToMimeData below. Half its length
            ' becomes the CertSize column; for example, 512 characters give 256.
            Dim certData As String = Me.SendConfiguration.AddressInfo.CertificationData
            If Me.SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
                ' CInt rounds a half to the nearest even integer, so an odd length of 5 gives 2
                ' and a length of 7 gives 4. When CertificationData is Nothing, this branch is
                ' skipped and the size stays 0.
                certDataSize = CInt(certData.Length / 2)
            End If
            ' Builds four tab-separated fields in the order named by GetSmimePackageHeader: the
            ' literal type ProgramKey, the raw KeyNo rather than the zero-padded DispKeyNo, the
            ' size, and the converted certificate text. The & operator joins a Nothing operand as
            ' empty text.
            Return "ProgramKey" & vbTab & KeyNo & vbTab & certDataSize & vbTab & _
                CDataUtility.ConvertHexDataToMimeData(certData)
        End Function

#End Region

#Region "プロパティ宣言"
        ''' <summary>プログラムキー番号</summary>
        Public Property KeyNo As String
            Get
                Return myKeyNo
            End Get
            Set(value As String)
                myKeyNo = value
            End Set
        End Property
        ''' <summary>
        ''' Starts empty. SetDefault(True) empties it again, while SetDefault(False), which the
        ''' constructor uses, leaves it unchanged.
        ''' </summary>
        Private myKeyNo As String = ""

        ''' <summary>キー名</summary>
        Public Property Name As String
            Get
                Return myName
            End Get
            Set(value As String)
                myName = value
            End Set
        End Property
        ''' <summary>
        ''' SetDefault clears the name whichever flag it is given.
        ''' </summary>
        Private myName As String = ""

        ''' <summary>基本アドレス帳による変更の許可</summary>
        Public Property ReferAuthority As String
            Get
                Return myReferAuthority
            End Get
            Set(value As String)
                myReferAuthority = value
            End Set
        End Property
        ''' <summary>
        ''' Has no initializer. The constructor sets it to REFERAUTHORITY_ON after SetDefault has
        ''' run, and SetDefault never touches it, so it keeps its value across resets.
        ''' IsEnableReferAuthority reads and writes this field as On or Off text.
        ''' </summary>
        Private myReferAuthority As String

        ''' <summary>スキャン設定の変更許可</summary>
        Public Property EnableScanSetting As String
            Get
                Return myEnableScanSetting
            End Get
            Set(value As String)
                myEnableScanSetting = value
            End Set
        End Property
        ''' <summary>
        ''' Held as text. The empty initial value is replaced during construction by the text of
        ''' False, written by SetDefault, which is what lets IsEnableScanSetting parse it with
        ''' CBool.
        ''' </summary>
        Private myEnableScanSetting As String = ""

        ''' <summary>通信設定の変更許可</summary>
        Public Property EnableCommunicationSetting As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(value As String)
                myEnableCommunicationSetting = value
            End Set
        End Property
        ''' <summary>
        ''' Follows the same text convention as the scan permission: SetDefault writes the text of
        ''' False, and IsEnableCommunicationSetting parses it.
        ''' </summary>
        Private myEnableCommunicationSetting As String = ""

        ''' <summary>共通設定情報</summary>
        Public Property JobCommonConfiguration As Parameter.CJobCommonConfiguration
            Get
                Return myJobCommonConfiguration
            End Get
            Set(value As Parameter.CJobCommonConfiguration)
                myJobCommonConfiguration = value
            End Set
        End Property
        ''' <summary>
        ''' Created by the initializer, which runs before the constructor body, so SetDefault can
        ''' reset it during construction.
        ''' </summary>
        Private myJobCommonConfiguration As New Parameter.CJobCommonConfiguration

        ''' <summary>スキャン設定情報</summary>
        Public Property ScanConfiguration As Parameter.CScanConfiguration
            Get
                Return myScanConfiguration
            End Get
            Set(value As Parameter.CScanConfiguration)
                myScanConfiguration = value
            End Set
        End Property
        ''' <summary>
        ''' Source of every ScanConfiguration path in the package record, the largest group of
        ''' columns.
        ''' </summary>
        Private myScanConfiguration As New Parameter.CScanConfiguration

        ''' <summary>ボックス設定情報</summary>
        Public Property PrintConfiguration As Parameter.CPrintConfiguration
            Get
                Return myPrintConfiguration
            End Get
            Set(value As Parameter.CPrintConfiguration)
                myPrintConfiguration = value
            End Set
        End Property
        ''' <summary>
        ''' Source of every PrintConfiguration.TextPrintInfo path, covering the stamp, date stamp,
        ''' page stamp and header/footer stamp columns.
        ''' </summary>
        Private myPrintConfiguration As New Parameter.CPrintConfiguration

        ''' <summary>スキャン通信設定情報</summary>
        Public Property SendConfiguration As Parameter.CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(value As Parameter.CSendConfiguration)
                mySendConfiguration = value
            End Set
        End Property
        ''' <summary>
        ''' Source of the send group, send mode, address, notification and e-mail columns.
        ''' WhatIsMySendMode and WhatIsMySendGroup also read it.
        ''' </summary>
        Private mySendConfiguration As New Parameter.CSendConfiguration

        ''' <summary>FAX通信設定情報</summary>
        Public Property FaxConfiguration As Parameter.CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(value As Parameter.CFaxConfiguration)
                myFaxConfiguration = value
            End Set
        End Property
        ''' <summary>
        ''' Source of the fax, network fax and Internet fax columns. WhatIsMyTargetModel reads
        ''' NetworkFaxMode.Model from it.
        ''' </summary>
        Private myFaxConfiguration As New Parameter.CFaxConfiguration

        ''' <summary>変更フラグ</summary>
        Public Property EditFlag As Device.Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(value As Device.Common.CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property
        ''' <summary>
        ''' Starts at NotRegistered, for which IsEntry, IsEdited and IsError all answer False.
        ''' SetDefault(True) restores this value, and SetDefault(False) keeps the current one.
        ''' </summary>
        Private myEditFlag As Device.Common.CEnumDefine.EEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered

        ''' <summary>基本アドレス帳読み出し・書出許可情報</summary>
        Public Property ReferLicence As Parameter.CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(value As Parameter.CReferLicence)
                myReferLicence = value
            End Set
        End Property
        ''' <summary>
        ''' Has no initializer. The constructor creates it after SetDefault, and SetDefault never
        ''' resets it.
        ''' </summary>
        Private myReferLicence As Parameter.CReferLicence

#End Region

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Order matters here. Field initializers have already created the nested
            ' configurations that SetDefault resets. SetDefault(False) then stores the text False
            ' in both permission fields and leaves KeyNo and EditFlag at their initial values.
            SetDefault(False)
            ' ReferLicence and ReferAuthority are set here instead of in SetDefault, so a later
            ' SetDefault call leaves them as they are. A new key therefore starts with refer
            ' authority On.
            myReferLicence = New Parameter.CReferLicence()
            myReferAuthority = REFERAUTHORITY_ON
        End Sub

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns>複製インスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CProgramKey
            ' The new instance runs the constructor, so it starts with defaults that every
            ' assignment below then overwrites.
            Dim copyItem As New CProgramKey
            With copyItem
                .KeyNo = KeyNo
                .Name = Name
                .EditFlag = EditFlag
                .EnableScanSetting = EnableScanSetting
                .EnableCommunicationSetting = EnableCommunicationSetting
                ' Each nested configuration is taken from its own Copy method rather than from the
                ' reference this instance holds.
                .JobCommonConfiguration = JobCommonConfiguration.Copy
                .ScanConfiguration = ScanConfiguration.Copy
                .PrintConfiguration = PrintConfiguration.Copy
                .SendConfiguration = SendConfiguration.Copy
                .FaxConfiguration = FaxConfiguration.Copy
                .ReferLicence = ReferLicence.Copy
                ' ReferAuthority is copied last, so the copy keeps this key's On or Off text
                ' instead of the On that its constructor set.
                .ReferAuthority = ReferAuthority
            End With

            Return copyItem
        End Function

        ''' <summary>
        ''' 値比較
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクトのインスタンス</param>
        ''' <returns>True:同一値、False：同一値以外</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CProgramKey) As Boolean
            ' Compares members in a fixed order and returns False at the first difference. objInfo
            ' must not be Nothing, because its members are read directly. EditFlag is not
            ' compared, so a Modified key and a Registered key with identical settings count as
            ' equal.
            With objInfo
                ' KeyNo and Name use String.Equals, an exact ordinal match, so 1 and 001 count as
                ' different keys.
                If Not KeyNo.Equals(.KeyNo) Then Return False
                If Not Name.Equals(.Name) Then Return False
                ' The permission flags are compared after ToLower, so the texts True and true
                ' count as equal. Neither side may hold Nothing here.
                If Not EnableScanSetting.ToLower.Equals(.EnableScanSetting.ToLower) Then Return False
                If Not EnableCommunicationSetting.ToLower.Equals( _
                    .EnableCommunicationSetting.ToLower) Then Return False
                ' Nested comparisons are delegated to each configuration's own Equals.
                If Not JobCommonConfiguration.Equals(.JobCommonConfiguration) Then Return False
                If Not ScanConfiguration.Equals(.ScanConfiguration) Then Return False
                If Not PrintConfiguration.Equals(.PrintConfiguration) Then Return False
                If Not SendConfiguration.Equals(.SendConfiguration) Then Return False
                If Not FaxConfiguration.Equals(.FaxConfiguration) Then Return False
                If Not ReferLicence.Equals(.ReferLicence) Then Return False
                ' ReferAuthority is compared exactly, without lowering case.
                If Not ReferAuthority.Equals(.ReferAuthority) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' 初期化
        ''' </summary>
        ''' <param name="_DoInit">初期化時に項目クリアフラグ</param>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' _DoInit decides whether identity is cleared as well. True empties KeyNo and returns
            ' EditFlag to NotRegistered; False keeps both, so only the contents of an existing key
            ' are reset.
            If _DoInit Then
                myKeyNo = ""
                myEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
            End If
            myName = ""
            ' The Boolean False is converted to its text form for the String field. This gives
            ' CBool in the Is… properties a value it can parse instead of the initial empty
            ' string.
            myEnableScanSetting = False
            myEnableCommunicationSetting = False
            ' The nested configurations are reset in place, so they must already exist.
            ' ReferLicence and ReferAuthority are left untouched.
            myJobCommonConfiguration.SetDefault()
            myScanConfiguration.SetDefault()
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myPrintConfiguration.SetDefault()
        End Sub

        '----------------------------------------------------------------------
        'プロパティ宣言を外す代わりにIsEntry, WhatIsMySendMode等の判定メソッドを用意する
        'プロパティ設定の場合、System.XML.Serializationの処理で、設定値を取得しないため
        '------------DispKeyNo ※プロパティ設定以外無し

        ''' <summary>番号表記(001等)</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispKeyNo() As String
            Get
                ' IsNumeric guards the padding, so a non-numeric or empty KeyNo displays as an
                ' empty string. PadLeft only lengthens: 7 becomes 007, 12 becomes 012, and 1234
                ' stays 1234.
                If IsNumeric(KeyNo) Then
                    Return KeyNo.PadLeft(Device.Address.CProgramKey.LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary> 通信設定の変更許可を返す </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableCommunicationSetting As Boolean
            Get
                ' CBool parses the stored text, so True and False in any letter case work. An
                ' empty string raises InvalidCastException, which is why SetDefault writes False
                ' first.
                Return CBool(EnableCommunicationSetting)
            End Get
            Set(value As Boolean)
                ' Assigning a Boolean to the String property stores its text, True or False, which
                ' the getter parses back.
                EnableCommunicationSetting = value
            End Set
        End Property

        ''' <summary> スキャン設定の変更許可を返す </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableScanSetting As Boolean
            Get
                ' Parses the scan permission text the same way as the communication flag, with the
                ' same need for SetDefault to have run first.
                Return CBool(EnableScanSetting)
            End Get
            Set(value As Boolean)
                EnableScanSetting = value
            End Set
        End Property

        ''' <summary>実体在りの場合、True</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Modified, Appended and Registered count as existing. Deleted, NotRegistered and the
            ' error states do not.
            Select Case EditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Modified, _
                    Device.Common.CEnumDefine.EEditFlag.Appended, _
                    Device.Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>編集済みの場合、True</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Unlike IsEntry, Deleted counts here and Registered does not. A key loaded without
            ' changes is an entry but not edited, and a deleted key is edited but no longer an
            ' entry.
            Select Case EditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Modified, _
                    Device.Common.CEnumDefine.EEditFlag.Appended, _
                    Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>エラー発生の場合、True</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Only the two error states answer True. Every other flag, including NotRegistered,
            ' answers False.
            Select Case EditFlag
                Case Device.Common.CEnumDefine.EEditFlag.OnError, _
                    Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>実体在り(エラー状態でも存在扱い)時、True</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls. The result is True for any flag accepted by IsEntry or
            ' IsError, so a key in an error state still counts as present, while Deleted and
            ' NotRegistered do not.
            Return (IsEntry() = True Or IsError() = True)
        End Function

        ''' <summary>
        ''' 基本アドレス帳の読出し許可を返す
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableReferAuthority As Boolean
            Get
                ' Only the exact REFERAUTHORITY_ON text reads as True. Off, Nothing or any other
                ' text reads as False.
                If myReferAuthority = REFERAUTHORITY_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                ' The setter writes only one of the two constants, so text set through this
                ' property always round-trips through the getter.
                If value = True Then
                    myReferAuthority = REFERAUTHORITY_ON
                Else
                    myReferAuthority = REFERAUTHORITY_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 送信モードの取得
        ''' </summary>
        ''' <returns>機種固有の送信モード</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendMode() As Device.Common.CEnumDefine.SendModeType
            ' Maps the stored send mode text to the enum. The text must match one of these labels
            ' to get a mode.
            Dim modeName As String = SendConfiguration.AddressInfo.SendMode
            Select Case modeName
                Case "Email" : Return Device.Common.CEnumDefine.SendModeType.Email
                Case "Ftp" : Return Device.Common.CEnumDefine.SendModeType.Ftp
                Case "Smb" : Return Device.Common.CEnumDefine.SendModeType.Smb
                Case "Fax" : Return Device.Common.CEnumDefine.SendModeType.Fax
                Case "Box" : Return Device.Common.CEnumDefine.SendModeType.Box
                Case "Ifax" : Return Device.Common.CEnumDefine.SendModeType.Ifax
                Case "Abbr" : Return Device.Common.CEnumDefine.SendModeType.Abbr
                Case "GroupAbbr" : Return Device.Common.CEnumDefine.SendModeType.GroupAbbr
                Case "UniversalSend" : Return Device.Common.CEnumDefine.SendModeType.UniversalSend
                Case "None" : Return Device.Common.CEnumDefine.SendModeType.None
                ' An empty mode maps to NotRegistered, which is distinct from the explicit None
                ' label.
                Case "" : Return Device.Common.CEnumDefine.SendModeType.NotRegistered
                Case "SipFax" : Return Device.Common.CEnumDefine.SendModeType.SipFax
                Case "IPAddressFax" : Return Device.Common.CEnumDefine.SendModeType.IPAddressFax
                Case "WebDav" : Return Device.Common.CEnumDefine.SendModeType.WebDav
                Case Else
            End Select
        End Function

        ''' <summary>
        ''' 送信設定タイプの取得
        ''' </summary>
        ''' <returns>送信設定タイプ</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendGroup() As Device.Common.CEnumDefine.SendGroupType
            ' Only Scan and Fax are recognised. Any other text, including empty, yields DoNotCare,
            ' so IsSendGroupScan and IsSendGroupFax both answer False for it.
            Select Case Me.SendConfiguration.SendGroup
                Case "Scan" : Return Device.Common.CEnumDefine.SendGroupType.Scan
                Case "Fax" : Return Device.Common.CEnumDefine.SendGroupType.Fax
                Case Else : Return Device.Common.CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>送信設定タイプがスキャンデータか</summary>
        ''' <returns> If 送信設定タイプがスキャンデータ then True Else False</returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupScan() As Boolean
            ' True only when WhatIsMySendGroup maps the group text to Scan.
            Return (WhatIsMySendGroup() = Device.Common.CEnumDefine.SendGroupType.Scan)
        End Function

        ''' <summary>送信設定タイプがFAXデータか</summary>
        ''' <returns> If 送信設定タイプがFAXデータ then True Else False</returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupFax() As Boolean
            Return (WhatIsMySendGroup() = Device.Common.CEnumDefine.SendGroupType.Fax)
        End Function

        ''' <summary>
        ''' インターネットFAXの色モードを返す ただし、Faxモード時は常にNotRegistered
        ''' </summary>
        ''' <remarks></remarks>
        Public Function WhatIsMyTargetModel() As Common.CEnumDefine.TargetModelType
            ' Reads the network fax model text. Monochrome and Color map to their matching enum
            ' values.
            Select Case FaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome" : Return Device.Common.CEnumDefine.TargetModelType.Monochrome
                Case "Color" : Return Device.Common.CEnumDefine.TargetModelType.Color
                Case Else
            End Select
        End Function

    End Class

End Namespace
