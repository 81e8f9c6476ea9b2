' Builds the XML message text for a program key by working on a copy (`nPg`) and leaving `pg` only
' read. The copy has every address, fax and print sub-object cleared, and then only the pieces
' that match its send mode and its enabled scan or communication settings are restored from `pg`.
' Numeric strings are converted from the current culture to en-US formatting. The copy is then
' serialized with `MessageNamespace`, and the text is pruned of empty or unwanted elements through
' string replacement, `delTag` and `replaceTag`. Any exception inside the Try gives an empty
' string instead of XML.
Imports System
Imports System.Globalization

Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v4.Utility

Namespace Utility
	Partial Public Class CMessageUtility


		''' <summary>
		''' Get Message of ProgramKey
		''' </summary>
		''' <param name="pg">ProgramKey </param>
		''' <param name="MessageNamespace">the namespace of Message</param>
		''' <param name="CanWritePdf">If PDFLicense is exist</param>
		''' <remarks></remarks>
		Public Shared Overloads Function GetProgramKeyMessage(ByVal pg As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey, ByVal MessageNamespace As String, ByVal CanWritePdf As Boolean) As String
			' PK717_PA029_20090728 start
			Dim nPg As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey = pg.Copy()
			' The `pg.Copy()` call sits outside this Try, but every later step is inside it, so a
			' Nothing member reached below ends in the Catch and returns "".
			Try
				' Blanking every mode object on the copy first means that only the one restored
				' for the active send mode below is left when the copy is serialized.
				nPg.SendConfiguration.AddressInfo.AbbrNo = Nothing
				nPg.SendConfiguration.AddressInfo.BoxMode = Nothing
				nPg.SendConfiguration.AddressInfo.EmailMode = Nothing
				nPg.SendConfiguration.AddressInfo.FaxMode = Nothing
				nPg.SendConfiguration.AddressInfo.FtpServerMode = Nothing
				nPg.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
				nPg.SendConfiguration.AddressInfo.IfaxMode = Nothing
				nPg.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
				nPg.SendConfiguration.AddressInfo.SipFaxMode = Nothing
				nPg.SendConfiguration.AddressInfo.SmbMode = Nothing
				nPg.SendConfiguration.AddressInfo.SmimeData = Nothing
				nPg.SendConfiguration.AddressInfo.WebDavMode = Nothing
				nPg.SendConfiguration.NotificationMode = Nothing
				nPg.FaxConfiguration.FaxCommonMode = Nothing
				nPg.FaxConfiguration.FaxSendMode = Nothing
				nPg.FaxConfiguration.IfaxMode = Nothing
				nPg.FaxConfiguration.NetworkFaxMode = Nothing
				nPg.PrintConfiguration.Finishing = Nothing
				nPg.PrintConfiguration.PrintCommon = Nothing
				nPg.PrintConfiguration.TextPrintInfo.Numbering = Nothing
				nPg.PrintConfiguration.TextPrintInfo.Overlay = Nothing
				nPg.PrintConfiguration.TextPrintInfo.TintBlockWatermark = Nothing
				nPg.PrintConfiguration.TextPrintInfo.Watermark = Nothing
				nPg.SendConfiguration.AddressInfo.PhotoData = Nothing
				' `PhotoEditFlag` is an enum, so converting Nothing gives its default (zero)
				' member rather than an empty reference.
				nPg.SendConfiguration.AddressInfo.PhotoEditFlag = CType(Nothing, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
				nPg.SendConfiguration.AddressInfo.PhotoSize = Nothing

				' A `SendMode` value that matches none of these cases restores nothing, which has
				' the same effect as "None".
				Select Case nPg.SendConfiguration.AddressInfo.SendMode
					Case "Email"
						' Address-level mode objects are assigned from `pg` as they are, whereas
						' the fax configuration pieces below go through `Copy`.
						nPg.SendConfiguration.AddressInfo.EmailMode = pg.SendConfiguration.AddressInfo.EmailMode
					Case "Smb"
						nPg.SendConfiguration.AddressInfo.SmbMode = pg.SendConfiguration.AddressInfo.SmbMode
					Case "Box"
						nPg.SendConfiguration.AddressInfo.BoxMode = pg.SendConfiguration.AddressInfo.BoxMode
					' Ifax also restores the fax-side Ifax and common settings when `pg` has them.
					' `IsIfaxCapability` is forced True only on the copied object.
					Case "Ifax"
						nPg.SendConfiguration.AddressInfo.IfaxMode = pg.SendConfiguration.AddressInfo.IfaxMode
						If pg.FaxConfiguration IsNot Nothing AndAlso pg.FaxConfiguration.IfaxMode IsNot Nothing Then
							nPg.FaxConfiguration.IfaxMode = pg.FaxConfiguration.IfaxMode.Copy
							If nPg.FaxConfiguration.IfaxMode.Capability IsNot Nothing Then
								nPg.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
							End If
							' Only `FaxConfiguration` and `IfaxMode` are checked here, so a
							' Nothing `FaxCommonMode` in `pg` throws and the method returns "".
							nPg.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
						End If
					' Fax has no null checks at all: a Nothing `pg.FaxConfiguration` or
					' `FaxCommonMode` sends control to the Catch.
					Case "Fax"
						nPg.SendConfiguration.AddressInfo.FaxMode = pg.SendConfiguration.AddressInfo.FaxMode
						nPg.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
					Case "Ftp"
						nPg.SendConfiguration.AddressInfo.FtpServerMode = pg.SendConfiguration.AddressInfo.FtpServerMode
					Case "WebDav"
						nPg.SendConfiguration.AddressInfo.WebDavMode = pg.SendConfiguration.AddressInfo.WebDavMode
					' SipFax and IPAddressFax restore `NetworkFaxMode` and `FaxCommonMode`
					' separately, each one only when present in `pg`.
					Case "SipFax"
						nPg.SendConfiguration.AddressInfo.SipFaxMode = pg.SendConfiguration.AddressInfo.SipFaxMode
						If pg.FaxConfiguration IsNot Nothing AndAlso pg.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
							nPg.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy
						End If
						If pg.FaxConfiguration IsNot Nothing AndAlso pg.FaxConfiguration.FaxCommonMode IsNot Nothing Then
							nPg.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy
						End If
					Case "IPAddressFax"
						nPg.SendConfiguration.AddressInfo.IPAddressFaxMode = pg.SendConfiguration.AddressInfo.IPAddressFaxMode
						If pg.FaxConfiguration IsNot Nothing AndAlso pg.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
							nPg.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy
						End If

						If pg.FaxConfiguration IsNot Nothing AndAlso pg.FaxConfiguration.FaxCommonMode IsNot Nothing Then
							nPg.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
						End If
					' Abbreviated and group-abbreviated destinations carry just their number, so
					' no fax settings are restored for them here.
					Case "Abbr"
						nPg.SendConfiguration.AddressInfo.AbbrNo = pg.SendConfiguration.AddressInfo.AbbrNo
					Case "GroupAbbr"
						nPg.SendConfiguration.AddressInfo.GroupAbbrNo = pg.SendConfiguration.AddressInfo.GroupAbbrNo
					Case "None"
						' do nothing
				End Select

				' `NotificationMode` and `FaxSendMode` come back only when communication settings
				' are enabled. Otherwise they stay Nothing from the clearing above.
				If nPg.IsEnableCommunicationSetting Then
					nPg.SendConfiguration.NotificationMode = pg.SendConfiguration.NotificationMode.Copy

					' `FaxSendMode` returns for the fax-like modes and for None, Abbr and
					' GroupAbbr. For Email, Smb, Box, Ftp and WebDav it stays cleared.
					Select Case nPg.SendConfiguration.AddressInfo.SendMode
						Case "Fax",
							 "Ifax",
							 "SipFax",
							 "None",
							 "IPAddressFax",
							 "Abbr",
							 "GroupAbbr"

							nPg.FaxConfiguration.FaxSendMode = pg.FaxConfiguration.FaxSendMode.Copy
					End Select

				End If

				' `InOutSide` is dropped only when `Enable` is exactly the empty string. A Nothing
				' `Enable` does not match, because `String.Empty.Equals(Nothing)` is False.
				If nPg.FaxConfiguration IsNot Nothing AndAlso _
					 nPg.FaxConfiguration.FaxCommonMode IsNot Nothing AndAlso _
					 nPg.FaxConfiguration.FaxCommonMode.InOutSide IsNot Nothing AndAlso _
					 String.Empty.Equals(nPg.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then


					nPg.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
				End If

				' Photo data and size are cleared a second time here, together with the icon and
				' image type, so none of these reaches the XML whatever the send mode.
				With nPg.SendConfiguration.AddressInfo
					.PhotoData = Nothing
					.PhotoSize = Nothing
					.IconID = Nothing
					.ImageType = Nothing
				End With

				' `SendGroup` is always overwritten with "Send", whatever `pg` held.
				nPg.SendConfiguration.SendGroup = "Send"

				' There are three cases. With neither setting enabled, the print, scan and
				' job-common blocks are removed entirely. With communication only, the job-common
				' block is kept but stripped of everything except the remaining `JobInfo` fields.
				' With scan enabled, the copy goes through the scan normalisation below.
				If Not nPg.IsEnableScanSetting And Not nPg.IsEnableCommunicationSetting Then
					nPg.PrintConfiguration = Nothing
					nPg.ScanConfiguration = Nothing
					nPg.JobCommonConfiguration = Nothing
				ElseIf nPg.IsEnableCommunicationSetting And Not nPg.IsEnableScanSetting Then
					nPg.PrintConfiguration = Nothing
					nPg.ScanConfiguration = Nothing
					nPg.JobCommonConfiguration.ColorInfo = Nothing
					nPg.JobCommonConfiguration.ImageAdjust = Nothing
					nPg.JobCommonConfiguration.JobInfo.BoxAttribute = Nothing
					nPg.JobCommonConfiguration.JobInfo.BoxID = Nothing
					nPg.JobCommonConfiguration.JobInfo.BoxJobIDList = Nothing
					nPg.JobCommonConfiguration.JobInfo.JobType = Nothing
					nPg.JobCommonConfiguration.JobInfo.LockJobInfo = Nothing
					nPg.JobCommonConfiguration.JobInfo.Password = Nothing
					nPg.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
					nPg.JobCommonConfiguration.JobInfo.TrackInfo = Nothing
				ElseIf nPg.IsEnableScanSetting Then

					' For an automatic size, code, feed and dimension are all dropped. A standard
					' size keeps its code and feed but drops the dimension. "Custom" keeps the
					' dimension and drops the feed direction.
					With nPg.ScanConfiguration.OriginalSize
						If .IsAutoInfo Then
							.SizeCode = Nothing
							.FeedDirection = Nothing
							.Dimension = Nothing
						Else
							If .SizeCode <> "Custom" Then
								.Dimension = Nothing
							Else
								.FeedDirection = Nothing
								' The value is parsed in the current culture and written back in
								' en-US form. For example, under a comma-decimal culture "210,5"
								' becomes 210.5 and is stored as "210.5". Empty or non-numeric
								' text is left unchanged.
								If Not String.IsNullOrEmpty(.Dimension.X) AndAlso Microsoft.VisualBasic.IsNumeric(.Dimension.X) Then
									Dim x As Double = Convert.ToDouble(.Dimension.X, CultureInfo.CurrentCulture)
									.Dimension.X = Convert.ToString(x, CultureInfo.GetCultureInfo("en-Us"))
								End If

								If Not String.IsNullOrEmpty(.Dimension.Y) AndAlso Microsoft.VisualBasic.IsNumeric(.Dimension.Y) Then
									Dim y As Double = Convert.ToDouble(.Dimension.Y, CultureInfo.CurrentCulture)
									.Dimension.Y = Convert.ToString(y, CultureInfo.GetCultureInfo("en-Us"))
								End If

							End If

						End If
					End With

					'KM010_PA108_20131003 Start MQ4000-3708
					If (CanWritePdf AndAlso nPg.ScanConfiguration.FileFormat = "Pdf") OrElse nPg.ScanConfiguration.FileFormat = "CompactPdf" Then
						'KM010_PA108_20131003 End MQ4000-3708 
						With nPg.ScanConfiguration.SignatureSetting
							' A signature block is kept only for "Pdf" with `CanWritePdf` true, or
							' for "CompactPdf". Inside that block, `EncryptionLevel` is dropped
							' when signing is off.
							If Not .IsSignature Then
								.EncryptionLevel = Nothing
							End If
						End With
					Else 'no PDF License and format is not CPDF
						' For any other format, or for "Pdf" without `CanWritePdf`, the whole
						' signature block is removed.
						nPg.ScanConfiguration.SignatureSetting = Nothing
					End If

					' A disabled searchable PDF keeps only its `Enable` flag, explicitly set to
					' "Off".
					With nPg.ScanConfiguration.SearchablePdf
						If Not .IsEnable Then
							.SelectLanguage = Nothing
							.DirectionCorrectionSetting = Nothing
							.SearchablePdfAutoFileName = Nothing
							.Enable = "Off"
						End If
					End With

					' For "OfficeOpenXml", "Docx" or "Xlsx" without OCR, the output type is forced
					' to "ImageOnly" and the language and direction settings are dropped. Any
					' other format loses the `OfficeOpenXml` block.
					If nPg.ScanConfiguration.FileFormat = "OfficeOpenXml" OrElse nPg.ScanConfiguration.FileFormat = "Docx" OrElse nPg.ScanConfiguration.FileFormat = "Xlsx" Then
						If Not nPg.ScanConfiguration.OfficeOpenXml.IsOcrEnable Then
							nPg.ScanConfiguration.OfficeOpenXml.SelectLanguage = Nothing
							nPg.ScanConfiguration.OfficeOpenXml.OutputType = "ImageOnly"
							nPg.ScanConfiguration.OfficeOpenXml.DirectionCorrectionSetting = Nothing
						End If
						'MQ4000-3000 at 2013/09/23 start
					Else
						nPg.ScanConfiguration.OfficeOpenXml = Nothing
						'MQ4000-3000 at 2013/09/23 end
					End If

					' Erase margins use the same current-culture to en-US rewrite, one side at a
					' time. Each value that is empty or non-numeric stays as it is.
					With nPg.ScanConfiguration.OriginalErase

						If Not String.IsNullOrEmpty(.Center) AndAlso Microsoft.VisualBasic.IsNumeric(.Center) Then
							Dim x As Double = Convert.ToDouble(.Center, CultureInfo.CurrentCulture)
							.Center = Convert.ToString(x, CultureInfo.GetCultureInfo("en-Us"))
						End If

						If Not String.IsNullOrEmpty(.Top) AndAlso Microsoft.VisualBasic.IsNumeric(.Top) Then
							Dim y As Double = Convert.ToDouble(.Top, CultureInfo.CurrentCulture)
							.Top = Convert.ToString(y, CultureInfo.GetCultureInfo("en-Us"))
						End If

						If Not String.IsNullOrEmpty(.Bottom) AndAlso Microsoft.VisualBasic.IsNumeric(.Bottom) Then
							Dim y As Double = Convert.ToDouble(.Bottom, CultureInfo.CurrentCulture)
							.Bottom = Convert.ToString(y, CultureInfo.GetCultureInfo("en-Us"))
						End If

						If Not String.IsNullOrEmpty(.Left) AndAlso Microsoft.VisualBasic.IsNumeric(.Left) Then
							Dim y As Double = Convert.ToDouble(.Left, CultureInfo.CurrentCulture)
							.Left = Convert.ToString(y, CultureInfo.GetCultureInfo("en-Us"))
						End If

						If Not String.IsNullOrEmpty(.Right) AndAlso Microsoft.VisualBasic.IsNumeric(.Right) Then
							Dim y As Double = Convert.ToDouble(.Right, CultureInfo.CurrentCulture)
							.Right = Convert.ToString(y, CultureInfo.GetCultureInfo("en-Us"))
						End If

					End With


					' The bind value is rewritten the same way.
					With nPg.ScanConfiguration.Bind
						If Not String.IsNullOrEmpty(.Value) AndAlso Microsoft.VisualBasic.IsNumeric(.Value) Then
							Dim y As Double = Convert.ToDouble(.Value, CultureInfo.CurrentCulture)
							.Value = Convert.ToString(y, CultureInfo.GetCultureInfo("en-Us"))
						End If
					End With

					' An empty `PageUnit` string is turned into Nothing, so that an empty value
					' and a missing one end up the same before serialization.
					If nPg.ScanConfiguration.PageUnit Is Nothing OrElse nPg.ScanConfiguration.PageUnit.Length = 0 Then
						'KM010_PA108_20131003 Start  MQ4000-3485
						nPg.ScanConfiguration.PageUnit = Nothing
						'KM010_PA108_20131003 End  MQ4000-3485

					End If

					' This block uses `nPg.PrintConfiguration` inside the scan branch. Its
					' `DateStamp`, `HeaderFooterStamp`, `PageStamp` and `Stamp` were not cleared
					' at the top, unlike the other `TextPrintInfo` children.
					With nPg.PrintConfiguration.TextPrintInfo
						'==========================================================================================
						If Not .DateStamp.IsEnable Then
							With .DateStamp
								' `DateStamp`, `PageStamp` and `Stamp` are disabled with the
								' literal "false", while `HeaderFooterStamp` uses "Off".
								.Enable = "false"
								.CharacterPoint = Nothing
								.CharacterSize = Nothing
								.Color = Nothing
								.DateType = Nothing
								.Only1stPage = Nothing
								.Position = Nothing
								.PositionAdjust = Nothing
								.TimeType = Nothing
							End With
						Else
							' An enabled date stamp always loses `CharacterSize`. Each offset axis
							' is cleared when that axis is disabled, and otherwise has its value
							' rewritten in en-US form.
							.DateStamp.CharacterSize = Nothing
							With .DateStamp.PositionAdjust
								If Not .Horizontal.IsEnable Then
									With .Horizontal
										.Direction = Nothing
										.Value = Nothing
									End With
								ElseIf Not String.IsNullOrEmpty(.Horizontal.Value) AndAlso Microsoft.VisualBasic.IsNumeric(.Horizontal.Value) Then
									Dim y As Double = Convert.ToDouble(.Horizontal.Value, CultureInfo.CurrentCulture)
									.Horizontal.Value = Convert.ToString(y, CultureInfo.GetCultureInfo("en-Us"))
								End If

								If Not .Vertical.IsEnable Then
									With .Vertical
										.Direction = Nothing
										.Value = Nothing
									End With
								ElseIf Not String.IsNullOrEmpty(.Vertical.Value) AndAlso Microsoft.VisualBasic.IsNumeric(.Vertical.Value) Then
									Dim y As Double = Convert.ToDouble(.Vertical.Value, CultureInfo.CurrentCulture)
									.Vertical.Value = Convert.ToString(y, CultureInfo.GetCultureInfo("en-Us"))
								End If

							End With
						End If

						'==========================================================================================
						If Not .HeaderFooterStamp.IsEnable Then
							With .HeaderFooterStamp
								.Enable = "Off"
								.CharacterSize = Nothing
								.Color = Nothing
								.DateTimeInf = Nothing
								.DistributionNumberInf = Nothing
								.Footer = Nothing
								.Header = Nothing
								.HeaderFooterID = Nothing
								.Only1stPage = Nothing
							End With
						Else
							' An enabled header/footer stamp clears the same display fields as a
							' disabled one, but keeps `Enable` and `HeaderFooterID`.
							With .HeaderFooterStamp
								.CharacterSize = Nothing
								.Color = Nothing
								.DateTimeInf = Nothing
								.DistributionNumberInf = Nothing
								.Footer = Nothing
								.Header = Nothing
								.Only1stPage = Nothing
							End With
						End If

						'==========================================================================================
						If Not .PageStamp.IsEnable Then
							With .PageStamp
								.Enable = "false"
								.CharacterPoint = Nothing
								.Color = Nothing
								.Position = Nothing
								.PositionAdjust = Nothing
								.StampBlankPageInsert = Nothing
								.StampCopyInsert = Nothing
								.StampCover = Nothing
								.StartChapter = Nothing
								.StartPage = Nothing
								.Type = Nothing
							End With
						Else
							' Page stamp offsets follow the same per-axis rule as the date stamp:
							' a disabled axis is cleared, an enabled numeric value is
							' re-formatted.
							With .PageStamp.PositionAdjust
								If Not .Horizontal.IsEnable Then
									With .Horizontal
										.Direction = Nothing
										.Value = Nothing
									End With
								ElseIf Not String.IsNullOrEmpty(.Horizontal.Value) AndAlso Microsoft.VisualBasic.IsNumeric(.Horizontal.Value) Then
									Dim y As Double = Convert.ToDouble(.Horizontal.Value, CultureInfo.CurrentCulture)
									.Horizontal.Value = Convert.ToString(y, CultureInfo.GetCultureInfo("en-Us"))
								End If

								If Not .Vertical.IsEnable Then
									With .Vertical
										.Direction = Nothing
										.Value = Nothing
									End With
								ElseIf Not String.IsNullOrEmpty(.Vertical.Value) AndAlso Microsoft.VisualBasic.IsNumeric(.Vertical.Value) Then
									Dim y As Double = Convert.ToDouble(.Vertical.Value, CultureInfo.CurrentCulture)
									.Vertical.Value = Convert.ToString(y, CultureInfo.GetCultureInfo("en-Us"))
								End If

							End With
						End If

						'==========================================================================================
						If Not .Stamp.IsEnable Then
							With .Stamp
								.Enable = "false"
								.CharacterSize = Nothing
								.Color = Nothing
								.DownloadFileID = Nothing
								.Only1stPage = Nothing
								.Position = Nothing
								.PositionAdjust = Nothing
								.TypeSelect = Nothing
								.Type = Nothing
							End With
						Else
							' Stamp offsets follow the same per-axis rule.
							With .Stamp.PositionAdjust
								If Not .Horizontal.IsEnable Then
									With .Horizontal
										.Direction = Nothing
										.Value = Nothing
									End With
								ElseIf Not String.IsNullOrEmpty(.Horizontal.Value) AndAlso Microsoft.VisualBasic.IsNumeric(.Horizontal.Value) Then
									Dim y As Double = Convert.ToDouble(.Horizontal.Value, CultureInfo.CurrentCulture)
									.Horizontal.Value = Convert.ToString(y, CultureInfo.GetCultureInfo("en-Us"))
								End If

								If Not .Vertical.IsEnable Then
									With .Vertical
										.Direction = Nothing
										.Value = Nothing
									End With
								ElseIf Not String.IsNullOrEmpty(.Vertical.Value) AndAlso Microsoft.VisualBasic.IsNumeric(.Vertical.Value) Then
									Dim y As Double = Convert.ToDouble(.Vertical.Value, CultureInfo.CurrentCulture)
									.Vertical.Value = Convert.ToString(y, CultureInfo.GetCultureInfo("en-Us"))
								End If
							End With

							' A "FixedStamp" keeps `Type` and drops `DownloadFileID`. Any other
							' `TypeSelect`, including Nothing, keeps `DownloadFileID` and drops
							' `Type`.
							If .Stamp.TypeSelect = "FixedStamp" Then
								.Stamp.DownloadFileID = Nothing
							Else
								.Stamp.Type = Nothing
							End If

						End If
						'==========================================================================================
					End With
				End If

				'SD2SC_NH4000-0532_20170222_START
				Dim xmltext As String = CXmlSerializeUtility.GetSerializedXml(nPg, GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey), MessageNamespace)

				'remove some tags
				xmltext = xmltext.Replace("<FaxConfiguration />", "")
				' `Replace` only matches these exact self-closing forms, so an element with
				' attributes or inner whitespace is left in the text.
				xmltext = xmltext.Replace("<AttachmentFileSetting />", "")


				If nPg.IsEnableScanSetting OrElse nPg.IsEnableCommunicationSetting Then
					' With communication enabled, `JobInfo` is rebuilt to hold only the job name,
					' taken from `pg` and passed through `ToSafeHtml` before being inserted as raw
					' text. With scan only, `JobInfo` goes through `delTag`.
					If nPg.IsEnableCommunicationSetting Then xmltext = replaceTag(xmltext, "JobInfo", "<JobInfo><JobName>" & ToSafeHtml(pg.JobCommonConfiguration.JobInfo.JobName) & "</JobName></JobInfo>") Else xmltext = delTag(xmltext, "JobInfo")

					If nPg.IsEnableScanSetting Then
						' Each of these colour and image adjustment element names is passed to
						' `delTag` in turn, and only in the scan branch.
						xmltext = delTag(xmltext, "Brightness")

						xmltext = delTag(xmltext, "Contrast")

						xmltext = delTag(xmltext, "Saturation")

						xmltext = delTag(xmltext, "Red")

						xmltext = delTag(xmltext, "Green")

						xmltext = delTag(xmltext, "Blue")

						xmltext = delTag(xmltext, "Hue")

						xmltext = delTag(xmltext, "MonochromeDensity")

						xmltext = delTag(xmltext, "Balance")

						xmltext = delTag(xmltext, "Thick")

						xmltext = xmltext.Replace("<NegPosReverse />", "")

						xmltext = xmltext.Replace("<NoImageAreaErase />", "")

						' An empty `SizeCode` element is stripped only for automatic size. For
						' fixed sizes it stays in the text.
						If nPg.ScanConfiguration.OriginalSize.IsAutoInfo Then
							xmltext = xmltext.Replace("<SizeCode />", "")
						End If

						xmltext = xmltext.Replace("<FeedDirection />", "")
						xmltext = delTag(xmltext, "EncipherPdfSetting")

						xmltext = delTag(xmltext, "Smime")

					Else
						' Communication without scan passes `ScanConfiguration` to `delTag`, after
						' the object itself was already set to Nothing above.
						xmltext = delTag(xmltext, "ScanConfiguration")
					End If
				End If

				' The certificate-related pruning runs for every key, whether or not scan or
				' communication is enabled.
				xmltext = xmltext.Replace("<CertificationData />", "")

				' `SmimeSetting` goes to `delTag` only when an empty `CertSize` element is found.
				' `IndexOf` must return a position above 0, so a match at the very first character
				' would not count.
				If xmltext.IndexOf("<CertSize />") > 0 Then
					xmltext = delTag(xmltext, "SmimeSetting")
				End If

				xmltext = xmltext.Replace("<NumberOfOriginal />", "")
				Return xmltext
				'SD2SC_NH4000-0532_20170222_END
			Catch ex As Exception
				' Any failure inside the Try is reported only as an empty string and the exception
				' is discarded, so callers have to treat "" as the failure result.
				Return ""
			End Try

			' PK717_PA029_20090728 end


		End Function

	End Class
End Namespace
