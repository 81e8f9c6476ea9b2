' Builds the XML message for a program key by pruning a working copy of the settings and
' serializing it. GetProgramKeyMessage takes the result of pg.Copy(), clears every address mode,
' fax, print and notification section, and then restores from pg only the parts that match the
' chosen SendMode and the enabled scan and communication flags. Next it rewrites numeric strings
' from the current culture into en-US form and clears stamp, PDF and Office options that are
' switched off. Finally it serializes the copy with MessageNamespace and edits the XML text to
' drop empty or unwanted elements. Any exception ends the method with an empty string.
#Region "Imports"
Imports DRADEVIO.bt.psa.v4.Utility
Imports System.Globalization
Imports System.Xml
Imports System.Xml.XPath
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports System.Text
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address

#End Region

Namespace Utility

    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Returns the program key as XML text, or "" if any step throws. MessageNamespace is
        ''' passed straight to the serializer. CanWritePdf decides whether a plain "Pdf" file format
        ''' may keep its signature settings.
        ''' </summary>
        Public Shared Function GetProgramKeyMessage(ByVal pg As CProgramKey, ByVal MessageNamespace As String, ByVal CanWritePdf As Boolean) As String
            ' All pruning below is applied through prg. Every value that is restored is read back
            ' from pg, so pg must still hold the caller's data while this method runs.
            Dim prg = pg.Copy()
            ' Any null section met during pruning throws. The Catch at the end turns that into a
            ' "" result, so callers should treat "" as failure.
            Try
                'Address information
                prg.SendConfiguration.AddressInfo.AbbrNo = Nothing
                ' Every address mode is cleared here, whatever the SendMode. The Select Case below
                ' puts back only the one that matches.
                prg.SendConfiguration.AddressInfo.BoxMode = Nothing
                prg.SendConfiguration.AddressInfo.EmailMode = Nothing
                prg.SendConfiguration.AddressInfo.FaxMode = Nothing
                prg.SendConfiguration.AddressInfo.FtpServerMode = Nothing
                prg.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
                prg.SendConfiguration.AddressInfo.IfaxMode = Nothing
                prg.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
                prg.SendConfiguration.AddressInfo.SipFaxMode = Nothing
                prg.SendConfiguration.AddressInfo.SmbMode = Nothing
                prg.SendConfiguration.AddressInfo.SmimeData = Nothing
                prg.SendConfiguration.AddressInfo.WebDavMode = Nothing

                ' Notification
                prg.SendConfiguration.NotificationMode = Nothing

                'Fax configuration
                prg.FaxConfiguration.FaxCommonMode = Nothing
                ' FaxSendMode stays cleared unless the communication block further down restores
                ' it for a fax-like SendMode.
                prg.FaxConfiguration.FaxSendMode = Nothing
                prg.FaxConfiguration.IfaxMode = Nothing
                prg.FaxConfiguration.NetworkFaxMode = Nothing
                ' Finishing and PrintCommon are cleared in every case. The scan branch keeps only
                ' TextPrintInfo content of PrintConfiguration.
                prg.PrintConfiguration.Finishing = Nothing
                prg.PrintConfiguration.PrintCommon = Nothing
                prg.PrintConfiguration.TextPrintInfo.Numbering = Nothing
                prg.PrintConfiguration.TextPrintInfo.Overlay = Nothing
                prg.PrintConfiguration.TextPrintInfo.TintBlockWatermark = Nothing
                prg.PrintConfiguration.TextPrintInfo.Watermark = Nothing
                ' Photo fields are always dropped and are never restored by any SendMode case.
                prg.SendConfiguration.AddressInfo.PhotoData = Nothing
                prg.SendConfiguration.AddressInfo.PhotoEditFlag = Nothing
                prg.SendConfiguration.AddressInfo.PhotoSize = Nothing

                ' Restores the single address mode named by SendMode. For example, "Smb" puts back
                ' only SmbMode, and every other mode stays Nothing. An unlisted value behaves like
                ' "None".
                Select Case prg.SendConfiguration.AddressInfo.SendMode

                    Case "Email"
                        prg.SendConfiguration.AddressInfo.EmailMode = pg.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        prg.SendConfiguration.AddressInfo.SmbMode = pg.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        prg.SendConfiguration.AddressInfo.BoxMode = pg.SendConfiguration.AddressInfo.BoxMode
                    Case "Ifax"
                        prg.SendConfiguration.AddressInfo.IfaxMode = pg.SendConfiguration.AddressInfo.IfaxMode
                        If (Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.IfaxMode Is Nothing) Then
                            ' Ifax also takes a copy of pg's fax-side IfaxMode. It marks the
                            ' copied Capability, when present, as an Ifax capability, so the flag
                            ' is set on prg's copy.
                            prg.FaxConfiguration.IfaxMode = pg.FaxConfiguration.IfaxMode.Copy()
                            If (Not prg.FaxConfiguration.IfaxMode.Capability Is Nothing) Then
                                prg.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                            End If
                            ' For Ifax, FaxCommonMode is copied only when pg has both
                            ' FaxConfiguration and IfaxMode. Otherwise it stays cleared.
                            prg.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                        End If
                    Case "Fax"
                        prg.SendConfiguration.AddressInfo.FaxMode = pg.SendConfiguration.AddressInfo.FaxMode
                        ' Unlike the network fax cases, the plain Fax case copies FaxCommonMode
                        ' with no null guard. It expects pg.FaxConfiguration.FaxCommonMode to
                        ' exist, or the method returns "".
                        prg.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                    Case "Ftp"
                        prg.SendConfiguration.AddressInfo.FtpServerMode = pg.SendConfiguration.AddressInfo.FtpServerMode
                    Case "WebDav"
                        prg.SendConfiguration.AddressInfo.WebDavMode = pg.SendConfiguration.AddressInfo.WebDavMode
                    Case "SipFax"
                        prg.SendConfiguration.AddressInfo.SipFaxMode = pg.SendConfiguration.AddressInfo.SipFaxMode
                        ' NetworkFaxMode and FaxCommonMode are guarded separately, so either one
                        ' can be restored without the other.
                        If (Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.NetworkFaxMode Is Nothing) Then
                            prg.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy()
                        End If
                        If (Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.FaxCommonMode Is Nothing) Then
                            prg.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                        End If
                    Case "IPAddressFax"
                        prg.SendConfiguration.AddressInfo.IPAddressFaxMode = pg.SendConfiguration.AddressInfo.IPAddressFaxMode
                        If (Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.NetworkFaxMode Is Nothing) Then
                            prg.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy()
                        End If

                        If (Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.FaxCommonMode Is Nothing) Then
                            prg.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                        End If
                    Case "Abbr"
                        prg.SendConfiguration.AddressInfo.AbbrNo = pg.SendConfiguration.AddressInfo.AbbrNo
                    Case "GroupAbbr"
                        prg.SendConfiguration.AddressInfo.GroupAbbrNo = pg.SendConfiguration.AddressInfo.GroupAbbrNo
                    ' "None" leaves every address mode cleared. It can still gain FaxSendMode in
                    ' the communication block below.
                    Case "None"
                End Select

                ' Notification and fax send settings belong to communication, so they are restored
                ' from pg only when that setting is enabled.
                If prg.IsEnableCommunicationSetting = True Then
                    prg.SendConfiguration.NotificationMode = pg.SendConfiguration.NotificationMode.Copy()
                    Select Case prg.SendConfiguration.AddressInfo.SendMode
                        ' Only these send modes get FaxSendMode back. Email, Smb, Box, Ftp and
                        ' WebDav keep it as Nothing even with communication enabled.
                        Case "Fax", "Ifax", "SipFax", "None", "IPAddressFax", "Abbr", "GroupAbbr"
                            prg.FaxConfiguration.FaxSendMode = pg.FaxConfiguration.FaxSendMode.Copy()
                    End Select
                End If

                If (Not prg.FaxConfiguration Is Nothing) Then
                    If (Not (prg.FaxConfiguration) Is Nothing) Then
                        If (Not (prg.FaxConfiguration.FaxCommonMode Is Nothing)) Then
                            If (Not (prg.FaxConfiguration.FaxCommonMode.InOutSide Is Nothing)) Then
                                ' String.Empty.Equals is true only for an empty string. An
                                ' InOutSide whose Enable is Nothing is kept, and one whose Enable
                                ' is "" is removed.
                                If String.Empty.Equals(prg.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                                    prg.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                                End If
                            End If
                        End If
                    End If
                End If

                ' Local alias for the address info. IconID and ImageType are dropped here together
                ' with the photo fields.
                Dim addressInfo = prg.SendConfiguration.AddressInfo
                addressInfo.PhotoData = Nothing
                addressInfo.PhotoSize = Nothing
                addressInfo.IconID = Nothing
                addressInfo.ImageType = Nothing
                'Not used autoSendGroup
                prg.SendConfiguration.SendGroup = "Send"

                ' Chooses how much job, scan and print data survives. With neither flag set, all
                ' three sections go. With only communication set, print and scan go and
                ' JobCommonConfiguration is stripped to what remains of JobInfo. With scan set,
                ' the scan and stamp settings are normalized.
                If prg.IsEnableScanSetting = False And prg.IsEnableCommunicationSetting = False Then
                    prg.PrintConfiguration = Nothing
                    prg.ScanConfiguration = Nothing
                    prg.JobCommonConfiguration = Nothing
                ElseIf prg.IsEnableCommunicationSetting = True And prg.IsEnableScanSetting = False Then
                    prg.PrintConfiguration = Nothing
                    prg.ScanConfiguration = Nothing
                    ' Colour and image adjustment are scan-only data, so they are removed when
                    ' only communication is enabled. JobInfo later reduces to JobName anyway.
                    prg.JobCommonConfiguration.ColorInfo = Nothing
                    prg.JobCommonConfiguration.ImageAdjust = Nothing
                    prg.JobCommonConfiguration.JobInfo.BoxAttribute = Nothing
                    prg.JobCommonConfiguration.JobInfo.BoxID = Nothing
                    prg.JobCommonConfiguration.JobInfo.BoxJobIDList = Nothing
                    prg.JobCommonConfiguration.JobInfo.JobType = Nothing
                    prg.JobCommonConfiguration.JobInfo.LockJobInfo = Nothing
                    prg.JobCommonConfiguration.JobInfo.Password = Nothing
                    prg.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                    prg.JobCommonConfiguration.JobInfo.TrackInfo = Nothing
                ElseIf prg.IsEnableScanSetting = True Then
                    ' Alias for the scan configuration. Every edit below changes
                    ' prg.ScanConfiguration directly.
                    Dim smableNullSet = prg.ScanConfiguration
                    With smableNullSet.OriginalSize
                        ' Auto size detection drops the explicit size, feed direction and
                        ' dimension. A manual size keeps SizeCode, and its other fields depend on
                        ' whether it is "Custom".
                        If .IsAutoInfo = True Then
                            .SizeCode = Nothing
                            .FeedDirection = Nothing
                            .Dimension = Nothing
                        Else

                            ' A standard size keeps FeedDirection but not Dimension. "Custom"
                            ' keeps Dimension, drops FeedDirection, and expects Dimension to be
                            ' present.
                            If .SizeCode <> "Custom" Then
                                .Dimension = Nothing
                            Else

                                Dim dimX As Double
                                Dim dimY As Double

                                .FeedDirection = Nothing
                                If (Not String.IsNullOrEmpty(.Dimension.X)) Then
                                    If (IsNumeric(.Dimension.X)) Then
                                        ' Reads the value in the user's culture and writes it in
                                        ' en-US form. For example, under fr-FR the text "210,5"
                                        ' parses to 210.5 and is written back as "210.5".
                                        ' Non-numeric text is left as it is.
                                        dimX = Convert.ToDouble(.Dimension.X, CultureInfo.CurrentCulture)
                                        .Dimension.X = System.Convert.ToString(dimX, CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If

                                If (Not String.IsNullOrEmpty(.Dimension.Y)) Then
                                    If (IsNumeric(.Dimension.Y)) Then
                                        ' Same culture rewrite for the Y dimension. An empty or
                                        ' non-numeric Y is left unchanged.
                                        dimY = Convert.ToDouble(.Dimension.Y, CultureInfo.CurrentCulture)
                                        .Dimension.Y = System.Convert.ToString(dimY, CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If
                            End If
                        End If
                    End With

                    ' Signature settings survive for "CompactPdf" in every case, but for "Pdf"
                    ' only when CanWritePdf is True. For example, "Pdf" with CanWritePdf False
                    ' drops SignatureSetting entirely.
                    If (CanWritePdf = True AndAlso smableNullSet.FileFormat = "Pdf") OrElse (smableNullSet.FileFormat = "CompactPdf") Then
                        With smableNullSet.SignatureSetting
                            If .IsSignature = False Then
                                ' An unsigned PDF keeps the SignatureSetting element but loses its
                                ' encryption level.
                                .EncryptionLevel = Nothing
                            End If
                        End With
                    Else
                        smableNullSet.SignatureSetting = Nothing
                    End If

                    With smableNullSet.SearchablePdf
                        ' A disabled searchable PDF loses its OCR options and has Enable forced to
                        ' the literal "Off".
                        If .IsEnable = False Then
                            .SelectLanguage = Nothing
                            .DirectionCorrectionSetting = Nothing
                            .SearchablePdfAutoFileName = Nothing
                            .Enable = "Off"
                        End If
                    End With

                    ' The OfficeOpenXml block is kept only for the three Office formats. Without
                    ' OCR, it loses language and direction correction and its output is forced to
                    ' "ImageOnly".
                    If (smableNullSet.FileFormat = "OfficeOpenXml") OrElse (smableNullSet.FileFormat = "Docx") OrElse (smableNullSet.FileFormat = "Xlsx") Then
                        If Not smableNullSet.OfficeOpenXml.IsOcrEnable Then
                            smableNullSet.OfficeOpenXml.SelectLanguage = Nothing
                            smableNullSet.OfficeOpenXml.OutputType = "ImageOnly"
                            smableNullSet.OfficeOpenXml.DirectionCorrectionSetting = Nothing
                        End If
                    Else
                        smableNullSet.OfficeOpenXml = Nothing
                    End If

                    ' Each of the five erase margins gets the same current-culture to en-US
                    ' rewrite as Dimension. Empty or non-numeric margins pass through unchanged.
                    With smableNullSet.OriginalErase
                        Dim value As Double
                        If (Not String.IsNullOrEmpty(.Center)) Then
                            If (IsNumeric(.Center)) Then
                                value = Convert.ToDouble(.Center, CultureInfo.CurrentCulture)
                                .Center = System.Convert.ToString(value, CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If

                        If (Not String.IsNullOrEmpty(.Top)) Then
                            If (IsNumeric(.Top)) Then
                                value = Convert.ToDouble(.Top, CultureInfo.CurrentCulture)
                                .Top = System.Convert.ToString(value, CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If

                        If (Not String.IsNullOrEmpty(.Bottom)) Then
                            If (IsNumeric(.Bottom)) Then
                                value = Convert.ToDouble(.Bottom, CultureInfo.CurrentCulture)
                                .Bottom = System.Convert.ToString(value, CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If

                        If (Not String.IsNullOrEmpty(.Left)) Then
                            If (IsNumeric(.Left)) Then
                                value = Convert.ToDouble(.Left, CultureInfo.CurrentCulture)
                                .Left = System.Convert.ToString(value, CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If

                        If (Not String.IsNullOrEmpty(.Right)) Then
                            If (IsNumeric(.Right)) Then
                                value = Convert.ToDouble(.Right, CultureInfo.CurrentCulture)
                                .Right = System.Convert.ToString(value, CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If
                    End With
                    ' The binding value gets the same culture rewrite, so "12,7" under a
                    ' comma-decimal culture becomes "12.7".
                    With smableNullSet.Bind
                        Dim value As Double
                        If (Not String.IsNullOrEmpty(.Value)) Then
                            If (IsNumeric(.Value)) Then
                                value = Convert.ToDouble(.Value, CultureInfo.CurrentCulture)
                                .Value = System.Convert.ToString(value, CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If
                    End With

                    ' An empty PageUnit string is turned into Nothing, the same as a missing one.
                    If (smableNullSet.PageUnit Is Nothing OrElse smableNullSet.PageUnit.Length = 0) Then
                        smableNullSet.PageUnit = Nothing
                    End If

                    ' Only reached when scan is enabled, and it expects
                    ' PrintConfiguration.TextPrintInfo and its stamp objects to exist on the copy.
                    With prg.PrintConfiguration.TextPrintInfo
                        ' A disabled date stamp has Enable set to the literal "false", not "Off".
                        ' Its position and text options are cleared.
                        If (.DateStamp.IsEnable = False) Then
                            With .DateStamp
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
                            ' An enabled date stamp still drops CharacterSize. Each axis of its
                            ' position adjustment is kept only when that axis is enabled.
                            .DateStamp.CharacterSize = Nothing
                            With .DateStamp.PositionAdjust
                                If (.Horizontal.IsEnable = False) Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    Dim value As Double
                                    ' An enabled horizontal offset gets the same current-culture
                                    ' to en-US rewrite, for example "3,5" becomes "3.5".
                                    If (Not String.IsNullOrEmpty(.Horizontal.Value)) Then
                                        If (IsNumeric(.Horizontal.Value)) Then
                                            value = Convert.ToDouble(.Horizontal.Value, CultureInfo.CurrentCulture)
                                            .Horizontal.Value = System.Convert.ToString(value, CultureInfo.GetCultureInfo("en-Us"))
                                        End If
                                    End If
                                End If

                                If (.Vertical.IsEnable = False) Then
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    Dim value As Double
                                    ' The vertical offset follows the same rule as the horizontal
                                    ' one.
                                    If (Not String.IsNullOrEmpty(.Vertical.Value)) Then
                                        If (IsNumeric(.Vertical.Value)) Then
                                            value = Convert.ToDouble(.Vertical.Value, CultureInfo.CurrentCulture)
                                            .Vertical.Value = System.Convert.ToString(value, CultureInfo.GetCultureInfo("en-Us"))
                                        End If
                                    End If
                                End If
                            End With
                        End If

                        ' A disabled header/footer stamp uses "Off" for Enable, while the other
                        ' stamps use "false".
                        If (.HeaderFooterStamp.IsEnable = False) Then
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
                            ' Even when enabled, every header/footer detail except Enable and
                            ' HeaderFooterID is cleared, so only the ID identifies the stamp.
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

                        If (.PageStamp.IsEnable = False) Then
                            With .PageStamp
                                ' A disabled page stamp is set to "false" and loses all numbering
                                ' and position options.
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
                            ' An enabled page stamp keeps its options but applies the per-axis
                            ' position rule used for the date stamp.
                            With .PageStamp.PositionAdjust
                                If (.Horizontal.IsEnable = False) Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    Dim value As Double
                                    If (Not String.IsNullOrEmpty(.Horizontal.Value)) Then
                                        ' Horizontal page-stamp offset: same culture rewrite,
                                        ' applied only when the text is numeric.
                                        If (IsNumeric(.Horizontal.Value)) Then
                                            value = Convert.ToDouble(.Horizontal.Value, CultureInfo.CurrentCulture)
                                            .Horizontal.Value = System.Convert.ToString(value, CultureInfo.GetCultureInfo("en-Us"))
                                        End If
                                    End If
                                End If

                                If (.Vertical.IsEnable = False) Then
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    Dim value As Double
                                    If (Not String.IsNullOrEmpty(.Vertical.Value)) Then
                                        ' Vertical page-stamp offset: same culture rewrite,
                                        ' applied only when the text is numeric.
                                        If (IsNumeric(.Vertical.Value)) Then
                                            value = Convert.ToDouble(.Vertical.Value, CultureInfo.CurrentCulture)
                                            .Vertical.Value = System.Convert.ToString(value, CultureInfo.GetCultureInfo("en-Us"))
                                        End If
                                    End If
                                End If
                            End With

                        End If

                        ' stamp
                        If (.Stamp.IsEnable = False) Then
                            ' A disabled stamp loses every option, including both the fixed type
                            ' and the downloaded file ID.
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
                            ' An enabled stamp applies the same per-axis position rule as the date
                            ' and page stamps.
                            With .Stamp.PositionAdjust
                                If (.Horizontal.IsEnable = False) Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    Dim value As Double
                                    If (Not String.IsNullOrEmpty(.Horizontal.Value)) Then
                                        ' Horizontal stamp offset: same culture rewrite, applied
                                        ' only when the text is numeric.
                                        If (IsNumeric(.Horizontal.Value)) Then
                                            value = Convert.ToDouble(.Horizontal.Value, CultureInfo.CurrentCulture)
                                            .Horizontal.Value = System.Convert.ToString(value, CultureInfo.GetCultureInfo("en-Us"))
                                        End If
                                    End If
                                End If

                                If (.Vertical.IsEnable = False) Then
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    Dim value As Double
                                    If (Not String.IsNullOrEmpty(.Vertical.Value)) Then
                                        ' Vertical stamp offset: same culture rewrite, applied
                                        ' only when the text is numeric.
                                        If (IsNumeric(.Vertical.Value)) Then
                                            value = Convert.ToDouble(.Vertical.Value, CultureInfo.CurrentCulture)
                                            .Vertical.Value = System.Convert.ToString(value, CultureInfo.GetCultureInfo("en-Us"))
                                        End If
                                    End If
                                End If
                            End With

                            ' Keeps only the source that TypeSelect names. "FixedStamp" keeps Type
                            ' and drops DownloadFileID, and any other value keeps DownloadFileID
                            ' and drops Type.
                            If .Stamp.TypeSelect = "FixedStamp" Then
                                .Stamp.DownloadFileID = Nothing
                            Else
                                .Stamp.Type = Nothing
                            End If
                        End If

                    End With
                End If

                ' Serializes the pruned copy as CProgramKey under MessageNamespace. From here on,
                ' everything is text editing on the resulting string.
                Dim xml = CXmlSerializeUtility.GetSerializedXml(prg, GetType(v4.DataObjectV613.Device.Address.CProgramKey), MessageNamespace)
                ' String.Replace matches only this exact self-closing form. An element with
                ' attributes, content or different spacing is left in place.
                xml = xml.Replace("<FaxConfiguration />", "")
                xml = xml.Replace("<AttachmentFileSetting />", "")
                If (prg.IsEnableScanSetting = True OrElse prg.IsEnableCommunicationSetting = True) Then

                    If (prg.IsEnableCommunicationSetting = True) Then
                        ' With communication enabled, the whole JobInfo element is replaced by one
                        ' that holds only JobName. The name is read from pg, not prg, and passed
                        ' through ToSafeHtml before being spliced into the XML.
                        xml = replaceTag(xml, "JobInfo", "<JobInfo><JobName>" & ToSafeHtml(pg.JobCommonConfiguration.JobInfo.JobName) & "</JobName></JobInfo>")
                    Else
                        ' Scan without communication: the JobInfo element is handed to delTag.
                        xml = delTag(xml, "JobInfo")
                    End If
                    If (prg.IsEnableScanSetting = True) Then
                        ' With scan enabled, these image adjustment tags are passed to delTag one
                        ' by one, whatever values they held.
                        xml = delTag(xml, "Brightness")
                        xml = delTag(xml, "Contrast")
                        xml = delTag(xml, "Saturation")
                        xml = delTag(xml, "Red")
                        xml = delTag(xml, "Green")
                        xml = delTag(xml, "Blue")
                        xml = delTag(xml, "Hue")
                        xml = delTag(xml, "MonochromeDensity")
                        xml = delTag(xml, "Balance")
                        xml = delTag(xml, "Thick")
                        xml = xml.Replace("<NegPosReverse />", "")
                        xml = xml.Replace("<NoImageAreaErase />", "")
                        ' An empty SizeCode is stripped only under auto size, which is where it
                        ' was set to Nothing. A manual size keeps its SizeCode element.
                        If prg.ScanConfiguration.OriginalSize.IsAutoInfo Then xml = xml.Replace("<SizeCode />", "")
                        xml = xml.Replace("<FeedDirection />", "")
                        xml = delTag(xml, "EncipherPdfSetting")
                        xml = delTag(xml, "Smime")

                    Else
                        ' Only communication is enabled: the whole ScanConfiguration element is
                        ' passed to delTag.
                        xml = delTag(xml, "ScanConfiguration")
                    End If
                End If

                xml = xml.Replace("<CertificationData />", "")

                ' When the text contains an empty CertSize element, the whole SmimeSetting element
                ' is passed to delTag.
                If xml.IndexOf("<CertSize />") > 0 Then xml = delTag(xml, "SmimeSetting")
                xml = xml.Replace("<NumberOfOriginal />", "")

                ' The XML is returned after every text edit above has been applied.
                Return xml
            Catch ex As Exception
                ' Any exception in pruning, serializing or editing yields an empty string rather
                ' than a partial message.
                Return ""
            Finally
            End Try
        End Function
    End Class
End Namespace
