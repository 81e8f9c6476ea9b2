' Builds the XML message body for a program key, first stripping the copied object down to the
' parts that the selected send mode and setting units use. A copy of pg has every optional section
' cleared. Only the sections for the chosen SendMode and the enabled scan or communication units
' are then restored or normalized. Numeric text is rewritten from the current culture into en-US
' form. The object is serialized, and leftover or unwanted elements are removed from the XML text,
' with an empty string returned if anything throws.
Imports System.Globalization
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common

Namespace Utility
Partial Class CMessageUtility


    ''' <summary>
    ''' MessageNamespaceはXMLのNamespaceを割り当てたい場合のみ
    ''' </summary>
    ''' <param name="pg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function GetProgramKeyMessage(ByVal pg As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey, ByVal MessageNamespace As String) As String
        ' Receives the serialized XML and then each string-level cleanup step in turn.
        Dim xmlbody As String

        ' All edits below are made on work; pg is only read, as the source for the sections that
        ' are put back.
        Dim work As Address.CProgramKey = pg.Copy()
        ' Scratch values: each holds a number parsed with the current culture just long enough to
        ' write it back in en-US form.
        Dim valueScanWork As Double
        Dim xValue As Double
        Dim topValue As Double

        Dim bottomValue As Double
        Dim leftValue As Double
        Dim rightValue As Double
        Dim logicalPositionValue As Double
        Dim verticalValue As Double

        Dim horizontalValue As Double
        Dim verticalValue24 As Double

        Try
            ' Every optional section is cleared up front so that only what the later branches
            ' restore ends up in the message; the order matters, since restoring first would be
            ' undone here.
            work.SendConfiguration.AddressInfo.AbbrNo = Nothing     'Null設定
            work.SendConfiguration.AddressInfo.BoxMode = Nothing      'Null設定
            work.SendConfiguration.AddressInfo.EmailMode = Nothing      'Null設定
            work.SendConfiguration.AddressInfo.FaxMode = Nothing     'Null設定
            work.SendConfiguration.AddressInfo.FtpServerMode = Nothing   'Null設定
            work.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing     'Null設定
            work.SendConfiguration.AddressInfo.IfaxMode = Nothing  'Null設定
            work.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
            work.SendConfiguration.AddressInfo.SipFaxMode = Nothing      'Null設定
            work.SendConfiguration.AddressInfo.SmbMode = Nothing     'Null設定
            work.SendConfiguration.AddressInfo.SmimeData = Nothing    'Null設定
            work.SendConfiguration.AddressInfo.WebDavMode = Nothing  'Null設定
            work.SendConfiguration.NotificationMode = Nothing    'Null設定
            work.FaxConfiguration.FaxCommonMode = Nothing    'Null設定
            work.FaxConfiguration.FaxSendMode = Nothing  'Null設定
            work.FaxConfiguration.IfaxMode = Nothing   'Null設定
            work.FaxConfiguration.NetworkFaxMode = Nothing   'Null設定
            work.PrintConfiguration.Finishing = Nothing      'Null設定
            work.PrintConfiguration.PrintCommon = Nothing    'Null設定
            work.PrintConfiguration.TextPrintInfo.Numbering = Nothing    'Null設定
            work.PrintConfiguration.TextPrintInfo.Overlay = Nothing      'Null設定
            work.PrintConfiguration.TextPrintInfo.TintBlockWatermark = Nothing   'Null設定
            work.PrintConfiguration.TextPrintInfo.Watermark = Nothing    'Null設定

            work.SendConfiguration.AddressInfo.PhotoData = Nothing
            ' PhotoEditFlag takes an EEditFlag value, so it is reset to NotRegistered rather than
            ' to Nothing.
            work.SendConfiguration.AddressInfo.PhotoEditFlag = CEnumDefine.EEditFlag.NotRegistered   'Null設定
            work.SendConfiguration.AddressInfo.PhotoSize = Nothing

            ' Restores only the address sub-object matching SendMode; an unrecognised SendMode
            ' string restores none of them.
            Select Case work.SendConfiguration.AddressInfo.SendMode
                Case "Email"
                    work.SendConfiguration.AddressInfo.EmailMode = pg.SendConfiguration.AddressInfo.EmailMode
                Case "Smb"
                    work.SendConfiguration.AddressInfo.SmbMode = pg.SendConfiguration.AddressInfo.SmbMode
                Case "Box"
                    work.SendConfiguration.AddressInfo.BoxMode = pg.SendConfiguration.AddressInfo.BoxMode
                Case "Ifax"
                    work.SendConfiguration.AddressInfo.IfaxMode = pg.SendConfiguration.AddressInfo.IfaxMode

                    'FaxConfigurationも設定される
                    If (pg.FaxConfiguration IsNot Nothing) AndAlso (pg.FaxConfiguration.IfaxMode IsNot Nothing) Then
                        ' Only runs when pg has both FaxConfiguration and its IfaxMode; otherwise
                        ' the fax sections stay cleared for an Ifax address.
                        work.FaxConfiguration.IfaxMode = pg.FaxConfiguration.IfaxMode.Copy()

                        '1.6-enhance(876)対応
                        If work.FaxConfiguration.IfaxMode.Capability IsNot Nothing Then
                            ' Marks the copied capability as Ifax, and only when a Capability
                            ' object exists.
                            work.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                        End If

                        ' FaxCommonMode is copied inside the IfaxMode check with no null check of
                        ' its own, so a missing FaxCommonMode throws and ends in the empty-string
                        ' return.
                        work.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                    End If

                Case "Fax"
                    work.SendConfiguration.AddressInfo.FaxMode = pg.SendConfiguration.AddressInfo.FaxMode
                    ' No null checks here: pg.FaxConfiguration and its FaxCommonMode must exist
                    ' for Fax, or the exception is caught and "" is returned.
                    work.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                Case "Ftp"
                    work.SendConfiguration.AddressInfo.FtpServerMode = pg.SendConfiguration.AddressInfo.FtpServerMode

                Case "WebDav"
                    work.SendConfiguration.AddressInfo.WebDavMode = pg.SendConfiguration.AddressInfo.WebDavMode


                Case "SipFax"
                    work.SendConfiguration.AddressInfo.SipFaxMode = pg.SendConfiguration.AddressInfo.SipFaxMode

                    'FaxConfigurationも設定される
                    If (pg.FaxConfiguration IsNot Nothing) AndAlso (pg.FaxConfiguration.NetworkFaxMode IsNot Nothing) Then
                        ' NetworkFaxMode and FaxCommonMode are checked and copied independently,
                        ' so either can be present without the other.
                        work.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy()
                    End If
                    If (pg.FaxConfiguration IsNot Nothing) AndAlso (pg.FaxConfiguration.FaxCommonMode IsNot Nothing) Then
                        work.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                    End If

                Case "IPAddressFax"

                    '1.6-enhance(1868)対応
                    work.SendConfiguration.AddressInfo.IPAddressFaxMode = pg.SendConfiguration.AddressInfo.IPAddressFaxMode

                    'FaxConfigurationも設定される
                    If (pg.FaxConfiguration IsNot Nothing) AndAlso (pg.FaxConfiguration.NetworkFaxMode IsNot Nothing) Then
                        work.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy()
                    End If
                    If (pg.FaxConfiguration IsNot Nothing) AndAlso (pg.FaxConfiguration.FaxCommonMode IsNot Nothing) Then
                        work.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                    End If
                Case "Abbr"
                    ' Abbreviated addresses carry only the number; no fax configuration is
                    ' restored.
                    work.SendConfiguration.AddressInfo.AbbrNo = pg.SendConfiguration.AddressInfo.AbbrNo
                Case "GroupAbbr"
                    work.SendConfiguration.AddressInfo.GroupAbbrNo = pg.SendConfiguration.AddressInfo.GroupAbbrNo
                ' "None" and any other value keep every address mode cleared.
                Case "None"
                Case Else
            End Select

            '通信設定UNIT対象
            If (work.IsEnableCommunicationSetting) Then
                ' Notification settings come back only for the communication unit;
                ' pg.SendConfiguration.NotificationMode must not be Nothing here.
                work.SendConfiguration.NotificationMode = pg.SendConfiguration.NotificationMode.Copy()

                Select Case work.SendConfiguration.AddressInfo.SendMode
                    Case "Fax", "Ifax", "SipFax", "None", "IPAddressFax", "Abbr", "GroupAbbr"
                        ' Fax send settings are restored for the fax-like modes and for None, Abbr
                        ' and GroupAbbr; Email, Smb, Box, Ftp and WebDav get none.
                        work.FaxConfiguration.FaxSendMode = pg.FaxConfiguration.FaxSendMode.Copy()
                    Case Else
                End Select

            End If


            '施策C20-75-045対応
            If (work.FaxConfiguration IsNot Nothing) AndAlso (work.FaxConfiguration.FaxCommonMode IsNot Nothing) AndAlso _
                (work.FaxConfiguration.FaxCommonMode.InOutSide IsNot Nothing) AndAlso _
                String.Empty.Equals(work.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                ' Drops InOutSide only when Enable is exactly an empty string;
                ' String.Empty.Equals(Nothing) is False, so an Enable of Nothing keeps the
                ' element.
                work.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
            End If

            '解説書に排他記載なしのため、null設定
            With work.SendConfiguration.AddressInfo
                ' The photo fields were already cleared at the start; this also clears IconID and
                ' ImageType for every send mode.
                .PhotoData = Nothing
                .PhotoSize = Nothing
                .IconID = Nothing
                .ImageType = Nothing
            End With

            '固定値として設定
            work.SendConfiguration.SendGroup = "Send"

            'Scan設定/Communication設定両方ない場合
            If (Not work.IsEnableScanSetting) And (Not work.IsEnableCommunicationSetting) Then
                ' With neither unit enabled, only the address and send data stay in the message.
                work.PrintConfiguration = Nothing
                work.ScanConfiguration = Nothing
                work.JobCommonConfiguration = Nothing
                'Communication設定対象以外
            ElseIf (work.IsEnableCommunicationSetting) And (Not work.IsEnableScanSetting) Then
                ' Communication only: print and scan sections are dropped, and the job-common
                ' parts not used by that unit are cleared field by field.
                work.PrintConfiguration = Nothing
                work.ScanConfiguration = Nothing

                'Communication設定Unitの関係情報削除
                work.JobCommonConfiguration.ColorInfo = Nothing
                work.JobCommonConfiguration.ImageAdjust = Nothing
                work.JobCommonConfiguration.JobInfo.BoxAttribute = Nothing
                work.JobCommonConfiguration.JobInfo.BoxID = Nothing
                work.JobCommonConfiguration.JobInfo.BoxJobIDList = Nothing
                work.JobCommonConfiguration.JobInfo.JobType = Nothing
                work.JobCommonConfiguration.JobInfo.LockJobInfo = Nothing
                work.JobCommonConfiguration.JobInfo.Password = Nothing
                work.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                work.JobCommonConfiguration.JobInfo.TrackInfo = Nothing

                'スキャン設定対象
            ElseIf work.IsEnableScanSetting Then

                ' Reached when scan is enabled, whether or not communication is too, so a combined
                ' key gets the full scan normalization.
                With work.ScanConfiguration
                    '↓C-2-18対応による追加
                    Dim sizeInfo As Address.Parameter.COriginalSize = .OriginalSize
                    ' Auto size sends no size details. A fixed size keeps SizeCode and
                    ' FeedDirection. Custom keeps only the X/Y dimensions.
                    If sizeInfo.IsAutoInfo Then
                        sizeInfo.SizeCode = Nothing
                        sizeInfo.FeedDirection = Nothing
                        sizeInfo.Dimension = Nothing
                    Else
                        If sizeInfo.SizeCode <> "Custom" Then
                            sizeInfo.Dimension = Nothing
                        Else
                            sizeInfo.FeedDirection = Nothing

                            'X
                            If Not String.IsNullOrEmpty(sizeInfo.Dimension.X) AndAlso IsNumeric(sizeInfo.Dimension.X) Then
                                ' Converts current-culture text to en-US. For example, "210,5"
                                ' under a comma-decimal culture parses to 210.5 and is written
                                ' back as "210.5". Empty or non-numeric text is left as it is.
                                valueScanWork = Convert.ToDouble(sizeInfo.Dimension.X, CultureInfo.CurrentCulture)
                                sizeInfo.Dimension.X = Convert.ToString(valueScanWork, CultureInfo.GetCultureInfo("en-Us"))
                            End If

                            'y
                            If Not String.IsNullOrEmpty(sizeInfo.Dimension.Y) AndAlso IsNumeric(sizeInfo.Dimension.Y) Then
                                valueScanWork = Convert.ToDouble(sizeInfo.Dimension.Y, CultureInfo.CurrentCulture)
                                sizeInfo.Dimension.Y = Convert.ToString(valueScanWork, CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If
                    End If
                    '↑C-2-18対応による追加

                    '*** SarchablePdf ***//
                    Dim searchPdfInfo As Address.Parameter.CSearchablePdf = .SearchablePdf
                    ' A disabled searchable PDF keeps only Enable, forced to "Off", with its
                    ' language, direction and file-name options removed.
                    If Not searchPdfInfo.IsEnable Then
                        searchPdfInfo.SelectLanguage = Nothing
                        searchPdfInfo.DirectionCorrectionSetting = Nothing
                        searchPdfInfo.SearchablePdfAutoFileName = Nothing
                        searchPdfInfo.Enable = "Off"
                    End If

                    '*** OfficeOpenXml ***//
                    If .FileFormat = "OfficeOpenXml" OrElse .FileFormat = "Docx" OrElse .FileFormat = "Xlsx" Then
                        ' OfficeOpenXml is kept only for the OfficeOpenXml, Docx and Xlsx formats.
                        ' Without OCR, the output type is forced to "ImageOnly" and the OCR
                        ' options are removed.
                        If Not .OfficeOpenXml.IsOcrEnable Then
                            .OfficeOpenXml.SelectLanguage = Nothing
                            .OfficeOpenXml.OutputType = "ImageOnly"
                            .OfficeOpenXml.DirectionCorrectionSetting = Nothing
                        End If
                    Else
                        ' Any other file format sends no OfficeOpenXml element at all.
                        .OfficeOpenXml = Nothing
                    End If

                    '*** OriginalErase ***//
                    Dim originalEraseInfo As Address.Parameter.COriginalErase = .OriginalErase
                    'center
                    If Not String.IsNullOrEmpty(originalEraseInfo.Center) AndAlso IsNumeric(originalEraseInfo.Center) Then
                        ' Each erase width gets the same culture conversion as the custom size;
                        ' values that fail IsNumeric are sent unchanged.
                        xValue = Convert.ToDouble(originalEraseInfo.Center, CultureInfo.CurrentCulture)
                        originalEraseInfo.Center = Convert.ToString(xValue, CultureInfo.GetCultureInfo("en-Us"))
                    End If
                    'top
                    If Not String.IsNullOrEmpty(originalEraseInfo.Top) AndAlso IsNumeric(originalEraseInfo.Top) Then
                        topValue = Convert.ToDouble(originalEraseInfo.Top, CultureInfo.CurrentCulture)
                        originalEraseInfo.Top = Convert.ToString(topValue, CultureInfo.GetCultureInfo("en-Us"))
                    End If
                    'bottom
                    If Not String.IsNullOrEmpty(originalEraseInfo.Bottom) AndAlso IsNumeric(originalEraseInfo.Bottom) Then
                        bottomValue = Convert.ToDouble(originalEraseInfo.Bottom, CultureInfo.CurrentCulture)
                        originalEraseInfo.Bottom = Convert.ToString(bottomValue, CultureInfo.GetCultureInfo("en-Us"))
                    End If
                    'Left
                    If Not String.IsNullOrEmpty(originalEraseInfo.Left) AndAlso IsNumeric(originalEraseInfo.Left) Then
                        leftValue = Convert.ToDouble(originalEraseInfo.Left, CultureInfo.CurrentCulture)
                        originalEraseInfo.Left = Convert.ToString(leftValue, CultureInfo.GetCultureInfo("en-Us"))
                    End If
                    'Right
                    If Not String.IsNullOrEmpty(originalEraseInfo.Right) AndAlso IsNumeric(originalEraseInfo.Right) Then
                        rightValue = Convert.ToDouble(originalEraseInfo.Right, CultureInfo.CurrentCulture)
                        originalEraseInfo.Right = Convert.ToString(rightValue, CultureInfo.GetCultureInfo("en-Us"))
                    End If

                    '*** Bind ***//
                    Dim bindInfo As Address.Parameter.CBind = .Bind
                    If Not String.IsNullOrEmpty(bindInfo.Value) AndAlso IsNumeric(bindInfo.Value) Then
                        ' The bind value is normalized the same way.
                        logicalPositionValue = Convert.ToDouble(bindInfo.Value, CultureInfo.CurrentCulture)
                        bindInfo.Value = Convert.ToString(logicalPositionValue, CultureInfo.GetCultureInfo("en-Us"))
                    End If

                    'PageUnit
                    If .PageUnit Is Nothing OrElse .PageUnit.Length = 0 Then
                        ' An empty PageUnit is turned into Nothing, so an empty string and Nothing
                        ' are treated the same before serialization.
                        .PageUnit = Nothing
                    End If

                    '*** TextPrintInfo ***//
                    With work.PrintConfiguration.TextPrintInfo
                        'Datestamp
                        If Not .DateStamp.IsEnable Then     'Excel:Datestamp=Null
                            ' Text-print handling sits inside the scan branch, so it runs only
                            ' when scan is enabled. A disabled date stamp keeps only Enable =
                            ' "false".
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
                            ' An enabled date stamp always loses CharacterSize. Each
                            ' position-adjust axis is then either cleared when disabled or has its
                            ' value culture-converted.
                            .DateStamp.CharacterSize = Nothing
                            With .DateStamp.PositionAdjust
                                'Horizontal
                                If Not .Horizontal.IsEnable Then     'Excel:Value = Null 
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                ElseIf Not String.IsNullOrEmpty(.Horizontal.Value) AndAlso IsNumeric(.Horizontal.Value) Then
                                    ' Same conversion as above. For example, "1,5" becomes "1.5"
                                    ' when the current culture uses a comma decimal.
                                    horizontalValue = Convert.ToDouble(.Horizontal.Value, CultureInfo.CurrentCulture)
                                    .Horizontal.Value = Convert.ToString(horizontalValue, CultureInfo.GetCultureInfo("en-Us"))
                                End If

                                If Not .Vertical.IsEnable Then     'Excel:Value = Null 
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                ElseIf Not String.IsNullOrEmpty(.Vertical.Value) AndAlso IsNumeric(.Vertical.Value) Then
                                    verticalValue = Convert.ToDouble(.Vertical.Value, CultureInfo.CurrentCulture)
                                    .Vertical.Value = Convert.ToString(verticalValue, CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            End With
                        End If


                        'Head/Footstamp
                        If Not .HeaderFooterStamp.IsEnable Then     'Excel:Head/Footstamp = Null 
                            ' The header/footer stamp uses "Off" as its disabled marker, while the
                            ' date, page and plain stamps use "false".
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
                            ' When enabled, only Enable and HeaderFooterID are kept; the content
                            ' and styling fields are always cleared.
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

                        'Pagestamp
                        If Not .PageStamp.IsEnable Then     'Excel:PageStamp = Null 
                            ' A disabled page stamp keeps only Enable = "false".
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
                            ' When enabled, only the position-adjust axes are processed, using the
                            ' same per-axis rule as the date stamp.
                            With .PageStamp.PositionAdjust
                                'Horizontal
                                If Not .Horizontal.IsEnable Then     'Excel:Value = Null 
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                ElseIf Not String.IsNullOrEmpty(.Horizontal.Value) AndAlso IsNumeric(.Horizontal.Value) Then
                                    horizontalValue = Convert.ToDouble(.Horizontal.Value, CultureInfo.CurrentCulture)
                                    .Horizontal.Value = Convert.ToString(horizontalValue, CultureInfo.GetCultureInfo("en-Us"))
                                End If

                                'Vertical
                                If Not .Vertical.IsEnable Then     'Excel:Value = Null 
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                ElseIf Not String.IsNullOrEmpty(.Vertical.Value) AndAlso IsNumeric(.Vertical.Value) Then
                                    verticalValue = Convert.ToDouble(.Vertical.Value, CultureInfo.CurrentCulture)
                                    .Vertical.Value = Convert.ToString(verticalValue, CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            End With

                        End If

                        'Stamp
                        If Not .Stamp.IsEnable Then     'Excel:PageStamp = Null 
                            ' A disabled stamp keeps only Enable = "false".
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
                            With .Stamp.PositionAdjust
                                'Horizontal
                                If Not .Horizontal.IsEnable Then     'Excel:Value = Null 
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                ElseIf Not String.IsNullOrEmpty(.Horizontal.Value) AndAlso IsNumeric(.Horizontal.Value) Then
                                    horizontalValue = Convert.ToDouble(.Horizontal.Value, CultureInfo.CurrentCulture)
                                    .Horizontal.Value = Convert.ToString(horizontalValue, CultureInfo.GetCultureInfo("en-Us"))
                                End If

                                'Vertical
                                If Not .Vertical.IsEnable Then     'Excel:Value = Null 
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                ElseIf Not String.IsNullOrEmpty(.Vertical.Value) AndAlso IsNumeric(.Vertical.Value) Then
                                    ' Same conversion for the stamp's vertical offset, held in its
                                    ' own scratch value.
                                    verticalValue24 = Convert.ToDouble(.Vertical.Value, CultureInfo.CurrentCulture)
                                    .Vertical.Value = Convert.ToString(verticalValue24, CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            End With
                            ' A "FixedStamp" keeps Type and drops the download file ID. Any other
                            ' TypeSelect keeps DownloadFileID and drops Type.
                            If .Stamp.TypeSelect = "FixedStamp" Then
                                .Stamp.DownloadFileID = Nothing
                            Else        'DownloadUserStampがDefault選択
                                .Stamp.Type = Nothing
                            End If
                        End If

                    End With
                End With

            End If

            ''選択したオプションに沿って設定パラメータを設定するため、
            ''不要なパラメータはメッセージを送信前にノード削除する
            xmlbody = CXmlSerializeUtility.GetSerializedXml(work, GetType(Address.CProgramKey), MessageNamespace)

            ' The XML is produced from work by CXmlSerializeUtility.GetSerializedXml and then
            ' cleaned as text. Replace only matches the exact self-closing form, so empty elements
            ' with attributes or whitespace stay.
            xmlbody = xmlbody.Replace("<FaxConfiguration />", "")
            xmlbody = xmlbody.Replace("<AttachmentFileSetting />", "")

            '通信設定Unit対象時
            If work.IsEnableScanSetting Or work.IsEnableCommunicationSetting Then
                If work.IsEnableCommunicationSetting Then
                    ' For the communication unit, the whole JobInfo element is rebuilt to carry
                    ' only the JobName taken from pg and escaped by ToSafeHtml. This also applies
                    ' when scan is enabled too.
                    xmlbody = replaceTag(xmlbody, "JobInfo", "<JobInfo><JobName>" & ToSafeHtml(pg.JobCommonConfiguration.JobInfo.JobName) & "</JobName></JobInfo>")
                Else
                    ' Scan only: JobInfo is removed from the message entirely.
                    xmlbody = delTag(xmlbody, "JobInfo")
                End If

                'スキャン設定対象時
                If work.IsEnableScanSetting Then
                    ' With scan enabled, the image-adjustment elements and several other scan
                    ' elements are removed by name through delTag.
                    xmlbody = delTag(xmlbody, "Brightness")
                    xmlbody = delTag(xmlbody, "Contrast")
                    xmlbody = delTag(xmlbody, "Saturation")
                    xmlbody = delTag(xmlbody, "Red")
                    xmlbody = delTag(xmlbody, "Green")
                    xmlbody = delTag(xmlbody, "Blue")
                    xmlbody = delTag(xmlbody, "Hue")
                    xmlbody = delTag(xmlbody, "MonochromeDensity")
                    xmlbody = delTag(xmlbody, "Balance")
                    xmlbody = delTag(xmlbody, "Thick")
                    xmlbody = xmlbody.Replace("<NegPosReverse />", "")
                    xmlbody = xmlbody.Replace("<NoImageAreaErase />", "")
                    ' An empty SizeCode is removed only for auto size, matching the clearing done
                    ' earlier for that case.
                    If work.ScanConfiguration.OriginalSize.IsAutoInfo Then
                        xmlbody = xmlbody.Replace("<SizeCode />", "")
                    End If
                    xmlbody = xmlbody.Replace("<FeedDirection />", "")
                    xmlbody = delTag(xmlbody, "EncipherPdfSetting")
                    xmlbody = delTag(xmlbody, "Smime")

                Else
                    ' Reached only for communication-only keys, because the outer condition
                    ' requires at least one unit; the ScanConfiguration element is removed here.
                    xmlbody = delTag(xmlbody, "ScanConfiguration")
                End If
            End If

            'CertificationDataはBtは持たないため削除
            xmlbody = xmlbody.Replace("<CertificationData />", "")
            ' An empty CertSize element anywhere in the text causes the whole SmimeSetting element
            ' to be removed.
            If xmlbody.IndexOf("<CertSize />") > 0 Then
                xmlbody = delTag(xmlbody, "SmimeSetting")
            End If

            '不正なデータ部分の削除
            'Hyper_V002 - Phase5.00対応
            xmlbody = xmlbody.Replace("<NumberOfOriginal />", "")
            ' The last cleanup removes an empty NumberOfOriginal element before the XML is
            ' returned.
            Return xmlbody
        Catch ex As Exception
            ' Any exception thrown above, including a Nothing section dereferenced in the
            ' branches, yields an empty string instead of XML.
            Return ""
        Finally

        End Try
    End Function


End Class
End Namespace
