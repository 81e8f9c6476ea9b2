' Produces tab-separated export text for a program key: a header row of column names and a data
' row of the matching values, plus a separate four-column header and row for the key's S/MIME
' certificate. The column names live in a shared StringCollection that the shared constructor
' fills once. GetPackageDataRecord keeps its own array of dotted property paths and resolves each
' one through GetValueByPath from the imported data utility. The two lists pair up only by
' position, so column i of the header labels value i of the record. Any column added, removed or
' moved must change at the same index in both lists, and no row ends with a separator.
Imports DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility
Imports System.Text

Namespace Address
    Partial Public Class CProgramKey

        ''' <summary>
        ''' Ordered column names read by GetPackageHeader. The collection is shared by all instances
        ''' and written only by the shared constructor, so its order alone fixes the header layout
        ''' and must mirror PathList in GetPackageDataRecord entry for entry.
        ''' </summary>
        Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection
#Region "パッケージデータ項目の初期化"
        ''' <summary>
        ''' The shared constructor runs once, before any shared member is used or any instance is
        ''' created, so GetPackageHeader always sees the fully filled collection.
        ''' </summary>
        Shared Sub New()
            ' 176 names are added here, and PathList holds the same number of paths. Both methods
            ' walk their own list and nothing checks that the lengths or meanings agree, so the
            ' two counts must be kept equal by hand.
            With m_PackageDataName
                ' Column 0 pairs with the path KeyNo. Many header names differ from their paths
                ' (EMailTo in column 7 reads SendConfiguration.AddressInfo.EmailMode.ToInfo), so
                ' the pairing is by index, not by name, and each name is written into the header
                ' exactly as given here.
                .Add("ProgramKeyNo")
                .Add("Name")
                .Add("SendGroup")
                .Add("SendMode")
                .Add("UseReferLicence")
                .Add("ReferPossibleLevel")
                .Add("ReferGroupNo")
                .Add("EMailTo")
                ' Columns 8 to 15 pair with the SendConfiguration.AddressInfo.FtpServerMode paths.
                ' The password column receives whatever text GetValueByPath returns for that path.
                .Add("FTPUser")
                .Add("FTPPassword")
                .Add("FTPFolder")
                .Add("FTPAddress")
                .Add("FTPPortNo")
                .Add("FTPProxy")
                .Add("FTPAnonymous")
                .Add("FTPPassive")
                ' Columns 16 to 19 pair with the SmbMode host, user, password and folder paths.
                .Add("SMBHost")
                .Add("SMBUser")
                .Add("SMBPassword")
                .Add("SMBFolder")
                ' Columns 20 to 29 cover the remaining destination kinds: box, fax, Ifax, SIP fax
                ' and IP address fax, followed by the abbreviation numbers and SmimeData, all
                ' under SendConfiguration.AddressInfo.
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
                ' Columns 30 to 37 read FaxConfiguration: the FaxCommonMode settings, including
                ' both CommLine values, and then the NetworkFaxMode model.
                .Add("FaxCapability")
                .Add("FaxCommLineAuto")
                .Add("FaxCommLineLine")
                .Add("FaxOverseas")
                .Add("FaxECM")
                .Add("FaxV34Modem")
                .Add("FaxCheck")
                .Add("NetworkFaxModel")
                ' Columns 38 to 48 read FaxConfiguration.IfaxMode.Capability: the capability flag,
                ' four resolution flags, three original widths and the MH, MR and MMR compression
                ' flags.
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
                ' Columns 49 and 50 read top-level string properties of the key itself. After
                ' SetDefault these hold the text False, so that is what appears in the row.
                .Add("EnableScanSetting")
                .Add("EnableCommunicationSetting")
                ' Columns 51 to 58 read JobCommonConfiguration: the job name, the two colour
                ' settings and the image adjustment values.
                .Add("JobName")
                .Add("ColorInfoAuto")
                .Add("ColorInfoMode")
                .Add("AutoExpo")
                .Add("Brightness")
                .Add("Density")
                .Add("MonochromeDensity")
                .Add("BackGroundDensity")
                ' Columns 59 to 91 read ScanConfiguration. Several of these map to a nested member
                ' whose name differs from the column, such as OriginalOrientation reading
                ' OriginalOrientation.Direction and Resolution reading Resolution.Type.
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
                ' Columns 92 to 133 read PrintConfiguration.TextPrintInfo. The stamp, date stamp
                ' and page stamp blocks each flatten their nested PositionAdjust.Horizontal and
                ' Vertical settings into Enable, Direction and Value columns, and the block ends
                ' with the two header/footer stamp columns.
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
                ' Columns 134 to 137 read notification and e-mail info. EmailModeTo in column 135
                ' reads NotificationMode.EmailMode.ToInfo, which is a different value from EMailTo
                ' in column 7.
                .Add("Notification")
                .Add("EmailModeTo")
                .Add("EmailInfoSubjectNo")
                .Add("EmailInfoContentsNo")
                ' Columns 138 to 144 read FaxConfiguration.FaxSendMode, including the timer hour
                ' and minute.
                .Add("Fcode")
                .Add("TxSUB")
                .Add("PasswordSend")
                .Add("TxPWD")
                .Add("Timer_Enable")
                .Add("TimeAccessValue_Hour")
                .Add("TimeAccessValue_Minute")
                ' Columns 145 to 151 read the WebDavMode destination settings.
                .Add("WebDavUser")
                .Add("WebDavPassword")
                .Add("WebDavFolder")
                .Add("WebDavAddress")
                .Add("WebDavPortNo")
                .Add("WebDavProxy")
                .Add("WebDavSsl")
                ' From column 152 to the last column, 175, the paths jump between sections: Ifax
                ' compression, image adjustment, scan and stamp settings. The order therefore
                ' cannot be worked out from the section and has to be read from PathList.
                .Add("Compression_JpegColor")
                .Add("Compression_JpegGray")
                .Add("GroundAdjustmentMode")
                .Add("PageUnit")
                .Add("DateStamp_CharacterType")
                .Add("PageStamp_CharacterType")
                .Add("SearchablePdf_Enable")
                .Add("SearchablePdf_SelectLanguage")
                .Add("SearchablePdf_DirectionCorrectionSetting")
                .Add("OutlinePdf")
                .Add("EmailInfoAttachmentFileSetting")
                .Add("PDF_A")
                .Add("LinearizedPdf")
                .Add("OfficeOpenXml_OcrEnable")
                .Add("OfficeOpenXml_SelectLanguage")
                .Add("OfficeOpenXml_DirectionCorrectionSetting")
                .Add("WhitePaperRemoval")
                .Add("FaxResolution")
                .Add("ThinPaperOriginMode")
                .Add("DespeckleOriginMode")
                .Add("SearchablePdfAutoFileName")
                .Add("OfficeOpenXml_ OutputType")
                .Add("SignatureSetting_Signature")
                .Add("SignatureSetting_EncryptionLevel")
            End With
        End Sub
#End Region

        ''' <summary>
        ''' パッケージデータのタイトル行を返す
        ''' </summary>
		Public Shared Function GetPackageHeader() As String
			' Builds the header by joining every collected name with tabs.
			Dim sbHeader As New StringBuilder
			' Stops one short of the end so that each name except the last gets a trailing tab.
			' For names A, B and C the loop writes A<tab>B<tab> and the line after it appends C.
			For i As Integer = 0 To m_PackageDataName.Count - 2
				sbHeader.Append(m_PackageDataName(i) + ControlChars.Tab)
			Next
			' The last name is appended without a tab. This relies on the collection being
			' non-empty: with zero names the index Count - 1 would be -1 and the StringCollection
			' indexer would throw.
			sbHeader.Append(m_PackageDataName(m_PackageDataName.Count - 1))
			Return sbHeader.ToString
		End Function

#Region "パッケージデータを返す"
        ''' <summary>
        ''' Builds one data row for this key in the same column order as GetPackageHeader. The row
        ''' is read from the current state of this instance each time the method is called.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim sbDataRecord As New StringBuilder()
            Dim xPath As String
            ' Dotted paths rooted at this CProgramKey's own properties, for example KeyNo or
            ' SendConfiguration.AddressInfo.SendMode. Entry i must describe the same setting as
            ' header name i. The array is rebuilt on every call.
            Dim PathList() As String = {"KeyNo", _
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

            ' Visits the paths in array order, which is what keeps each value under its header
            ' column.
            For i As Integer = 0 To PathList.Length - 1
                xPath = PathList(i)
                ' Passes this instance as the root, so each path is resolved against this key's
                ' properties. The returned value is appended with no quoting or escaping.
                sbDataRecord.Append(GetValueByPath(Me, xPath))
                ' A tab follows every value except the last, matching the header layout: with
                ' three paths the row is v0<tab>v1<tab>v2.
                If i <> PathList.Length - 1 Then
                    sbDataRecord.Append(ControlChars.Tab)
                End If
            Next

            Return sbDataRecord.ToString
        End Function
#End Region


#Region "S/Mimeパッケージデータを返す"
		''' <summary>
		''' Fixed header for the S/MIME row. Its four names are in the same order as the fields that
		''' GetSmimePackageDataRecord joins.
		''' </summary>
		Public Shared Function GetSmimePackageHeader() As String
			Return "AddressType" + ControlChars.Tab + _
					"AddressNo" + ControlChars.Tab + _
					"CertSize" + ControlChars.Tab + _
					"CertData"
		End Function

		''' <summary>
		''' Builds the single S/MIME row for this key: a type label, the key number, the certificate
		''' byte count and the converted certificate text.
		''' </summary>
		Public Function GetSmimePackageDataRecord() As String
			' Stays 0 when there is no certificate data.
			Dim CertSize As Integer = 0
			' The certificate is held as hex text. It is read into a local once so that the same
			' string feeds both the size calculation and the conversion.
			Dim stHexDataToMimeData As String = Me.SendConfiguration.AddressInfo.CertificationData
			' Without certificate data the size is left at 0, but the conversion on the return
			' line still runs and receives Nothing.
			If Me.SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
				' Two hex characters encode one byte, so a 512-character string gives a CertSize
				' of 256. The division produces a Double, and Convert.ToInt32 rounds a .5 result
				' to the nearest even integer, so 5 characters give 2.5 and then 2.
				CertSize = Convert.ToInt32(stHexDataToMimeData.Length / 2)
			End If
			' Joins the literal ProgramKey, KeyNo as stored (not the zero-padded DispKeyNo), the
			' byte count and the converted certificate text with tabs, in GetSmimePackageHeader
			' order and with no trailing tab.
			Return "ProgramKey" + ControlChars.Tab + Me.KeyNo + ControlChars.Tab + CStr(CertSize) + ControlChars.Tab + ConvertHexDataToMimeData(stHexDataToMimeData)
		End Function
#End Region

	End Class
End Namespace
