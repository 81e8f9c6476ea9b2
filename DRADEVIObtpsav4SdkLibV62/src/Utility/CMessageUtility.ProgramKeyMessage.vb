' Builds the XML message for a program key by pruning a copy of the key, serializing it and then
' editing the XML text. GetProgramKeyMessage clears every address, fax, notification and print
' block on the copy, then restores from the original key only the address mode and fax settings
' that match SendMode. The scan and communication switches then decide which of the print, scan
' and job-common sections remain and which fields inside them are cleared. Decimal texts typed in
' the current culture are rewritten in en-US form before serialization. The serialized string is
' cleaned with text replacements and the replaceTag and delTag helpers, and any exception yields
' an empty string.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62


Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' MessageNamespace only goes to the serializer. CanWritePdf matters in one place: whether
        ''' a "Pdf" scan keeps its signature settings. The result is the XML text, or an empty
        ''' string when any step throws.
        ''' </summary>
        Public Shared Function GetProgramKeyMessage(ByVal pg As CProgramKey, ByVal MessageNamespace As String, ByVal CanWritePdf As Boolean) As String
            ' All pruning is done on pgi, and pg is read later as the source for restored values.
            ' Every restore must read pg, because the matching fields on pgi have just been set to
            ' Nothing.
            Dim pgi As CProgramKey = pg.Copy()
            Try
                '使わない情報を削除
                pgi.SendConfiguration.AddressInfo.AbbrNo = Nothing
                pgi.SendConfiguration.AddressInfo.BoxMode = Nothing
                pgi.SendConfiguration.AddressInfo.EmailMode = Nothing
                pgi.SendConfiguration.AddressInfo.FaxMode = Nothing
                pgi.SendConfiguration.AddressInfo.FtpServerMode = Nothing
                pgi.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
                pgi.SendConfiguration.AddressInfo.IfaxMode = Nothing
                pgi.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
                pgi.SendConfiguration.AddressInfo.SipFaxMode = Nothing
                pgi.SendConfiguration.AddressInfo.SmbMode = Nothing
                pgi.SendConfiguration.AddressInfo.SmimeData = Nothing
                pgi.SendConfiguration.AddressInfo.WebDavMode = Nothing
                pgi.SendConfiguration.NotificationMode = Nothing
                pgi.FaxConfiguration.FaxCommonMode = Nothing
                pgi.FaxConfiguration.FaxSendMode = Nothing
                pgi.FaxConfiguration.IfaxMode = Nothing
                pgi.FaxConfiguration.NetworkFaxMode = Nothing
                pgi.PrintConfiguration.Finishing = Nothing
                pgi.PrintConfiguration.PrintCommon = Nothing
                pgi.PrintConfiguration.TextPrintInfo.Numbering = Nothing
                pgi.PrintConfiguration.TextPrintInfo.Overlay = Nothing
                pgi.PrintConfiguration.TextPrintInfo.TintBlockWatermark = Nothing
                pgi.PrintConfiguration.TextPrintInfo.Watermark = Nothing
                pgi.SendConfiguration.AddressInfo.PhotoData = Nothing
                pgi.SendConfiguration.AddressInfo.PhotoEditFlag = Nothing
                pgi.SendConfiguration.AddressInfo.PhotoSize = Nothing

                '選択されている情報のみ設定
                Select Case pgi.SendConfiguration.AddressInfo.SendMode
                    ' Each Case copies back only the address mode of the selected SendMode, so at
                    ' most one address mode is serialized. "None" and any value that matches no
                    ' Case leave every address mode Nothing.
                    Case "Email"
                        pgi.SendConfiguration.AddressInfo.EmailMode = pg.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        pgi.SendConfiguration.AddressInfo.SmbMode = pg.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        pgi.SendConfiguration.AddressInfo.BoxMode = pg.SendConfiguration.AddressInfo.BoxMode
                    Case "Ifax"
                        pgi.SendConfiguration.AddressInfo.IfaxMode = pg.SendConfiguration.AddressInfo.IfaxMode
                        ' The fax-side IfaxMode is restored only when pg has it. Its copy is then
                        ' marked IsIfaxCapability = True whenever it carries a Capability.
                        If pg.FaxConfiguration IsNot Nothing AndAlso pg.FaxConfiguration.IfaxMode IsNot Nothing Then
                            pgi.FaxConfiguration.IfaxMode = pg.FaxConfiguration.IfaxMode.Copy()
                            If pgi.FaxConfiguration.IfaxMode.Capability IsNot Nothing Then
                                pgi.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                            End If
                            ' FaxCommonMode is copied without its own null check. If pg has
                            ' IfaxMode but no FaxCommonMode, the call throws and the whole method
                            ' returns an empty string.
                            pgi.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()

                        End If
                    Case "Fax"
                        pgi.SendConfiguration.AddressInfo.FaxMode = pg.SendConfiguration.AddressInfo.FaxMode
                        ' Plain fax checks neither FaxConfiguration nor FaxCommonMode, so a key
                        ' without them ends in the Catch and returns an empty string.
                        pgi.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                    Case "Ftp"
                        pgi.SendConfiguration.AddressInfo.FtpServerMode = pg.SendConfiguration.AddressInfo.FtpServerMode
                    Case "WebDav"
                        pgi.SendConfiguration.AddressInfo.WebDavMode = pg.SendConfiguration.AddressInfo.WebDavMode
                    Case "SipFax"
                        pgi.SendConfiguration.AddressInfo.SipFaxMode = pg.SendConfiguration.AddressInfo.SipFaxMode
                        ' SipFax and IPAddressFax guard each fax copy on its own, so a missing
                        ' NetworkFaxMode or FaxCommonMode just stays Nothing instead of throwing.
                        If pg.FaxConfiguration IsNot Nothing AndAlso pg.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
                            pgi.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy()
                        End If
                        If pg.FaxConfiguration IsNot Nothing AndAlso pg.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                            pgi.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                        End If
                    Case "IPAddressFax"
                        pgi.SendConfiguration.AddressInfo.IPAddressFaxMode = pg.SendConfiguration.AddressInfo.IPAddressFaxMode
                        If pg.FaxConfiguration IsNot Nothing AndAlso pg.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
                            pgi.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy()
                        End If
                        If pg.FaxConfiguration IsNot Nothing AndAlso pg.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                            pgi.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                        End If
                    ' Abbreviated and group-abbreviated addresses send only their number, with no
                    ' fax block restored here.
                    Case "Abbr"
                        pgi.SendConfiguration.AddressInfo.AbbrNo = pg.SendConfiguration.AddressInfo.AbbrNo
                    Case "GroupAbbr"
                        pgi.SendConfiguration.AddressInfo.GroupAbbrNo = pg.SendConfiguration.AddressInfo.GroupAbbrNo
                    ' "None" restores nothing, but it still gets FaxSendMode below when
                    ' communication is enabled.
                    Case "None"
                End Select

                '自動印刷の場合、この部分の要素は必ず必須
                If pgi.IsEnableCommunicationSetting Then
                    ' With communication enabled, NotificationMode always comes back. A key whose
                    ' NotificationMode is Nothing throws here and the method returns an empty
                    ' string.
                    pgi.SendConfiguration.NotificationMode = pg.SendConfiguration.NotificationMode.Copy()

                    Select Case pgi.SendConfiguration.AddressInfo.SendMode
                        ' Only fax-like modes get FaxSendMode, and "None", "Abbr" and "GroupAbbr"
                        ' count among them. Email, Smb, Box, Ftp and WebDav never send it.
                        Case "Fax",
                                "Ifax",
                                "SipFax",
                                "None",
                                "IPAddressFax",
                                "Abbr",
                                "GroupAbbr"
                            pgi.FaxConfiguration.FaxSendMode = pg.FaxConfiguration.FaxSendMode.Copy()
                    End Select

                End If

                ' InOutSide is dropped only when Enable is exactly the empty string. An Enable of
                ' Nothing does not match, because String.Empty.Equals(Nothing) is False, so that
                ' element stays.
                If pgi.FaxConfiguration IsNot Nothing AndAlso pgi.FaxConfiguration.FaxCommonMode IsNot Nothing AndAlso pgi.FaxConfiguration.FaxCommonMode.InOutSide IsNot Nothing AndAlso String.Empty.Equals(pgi.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                    pgi.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                End If

                ' After the switch, icon and image fields are cleared for every send mode,
                ' whatever was restored above.
                With pgi.SendConfiguration.AddressInfo
                    .PhotoData = Nothing
                    .PhotoSize = Nothing
                    .IconID = Nothing
                    .ImageType = Nothing
                End With
                'UseTypeの設定
                pgi.SendConfiguration.SendGroup = "Send"
                ' Three cases follow: both switches off, communication only, and scan on. When
                ' both switches are True the third branch runs, because the second one requires
                ' scan to be off.
                If Not pgi.IsEnableScanSetting And Not pgi.IsEnableCommunicationSetting Then
                    '両方のチェックボックスにチェックが入っていない場合
                    'PrintConfiguration、ScanConfiguration、JobCommonConfiguration以外を設定
                    pgi.PrintConfiguration = Nothing
                    pgi.ScanConfiguration = Nothing
                    ' With both switches off, the print, scan and job-common sections are dropped
                    ' entirely.
                    pgi.JobCommonConfiguration = Nothing
                ElseIf pgi.IsEnableCommunicationSetting And Not pgi.IsEnableScanSetting Then
                    '自動印刷にチェックが入っている場合
                    'PrintConfiguration、ScanConfigurationの出力は無し
                    'JobCommonConfpgration直下は出力しない
                    'JobCommonConfpgration.jobInfoの下位は、JobNameのみ出力。
                    'その他は、全て削除する
                    pgi.PrintConfiguration = Nothing
                    pgi.ScanConfiguration = Nothing

                    ' The communication-only path assumes JobCommonConfiguration and its JobInfo
                    ' exist, or the Catch returns an empty string. JobName is left in place
                    ' because it is replaced with pg's escaped name after serialization.
                    pgi.JobCommonConfiguration.ColorInfo = Nothing
                    pgi.JobCommonConfiguration.ImageAdjust = Nothing
                    'pgi.JobCommonConfiguration.JobInfo.JobName には触れない
                    pgi.JobCommonConfiguration.JobInfo.BoxAttribute = Nothing
                    pgi.JobCommonConfiguration.JobInfo.BoxID = Nothing
                    pgi.JobCommonConfiguration.JobInfo.BoxJobIDList = Nothing
                    pgi.JobCommonConfiguration.JobInfo.JobType = Nothing
                    pgi.JobCommonConfiguration.JobInfo.LockJobInfo = Nothing
                    pgi.JobCommonConfiguration.JobInfo.Password = Nothing
                    pgi.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                    pgi.JobCommonConfiguration.JobInfo.TrackInfo = Nothing
                ElseIf pgi.IsEnableScanSetting Then
                    'Scan設定にチェックが入っている場合
                    'JobCommonConfpgration下位条件はすべて削除

                    Dim ScanConfiguration As COriginalSize = pgi.ScanConfiguration.OriginalSize
                    ' Auto size detection sends no size details, so SizeCode, FeedDirection and
                    ' Dimension are all cleared. A fixed size code keeps only the code and the
                    ' feed direction. "Custom" keeps Dimension and drops FeedDirection.
                    If ScanConfiguration.IsAutoInfo Then
                        ScanConfiguration.SizeCode = Nothing


                        ScanConfiguration.FeedDirection = Nothing
                        ScanConfiguration.Dimension = Nothing
                    Else

                        If Not (ScanConfiguration.SizeCode = "Custom") Then
                            ScanConfiguration.Dimension = Nothing
                        Else
                            ScanConfiguration.FeedDirection = Nothing
                            Dim doublex As Double
                            ' Numeric text is parsed in the current culture and written back in
                            ' en-US. Under a de-DE culture, "210,5" becomes 210.5 and then
                            ' "210.5", while "210.5" under en-US comes back unchanged. Text that
                            ' IsNumeric rejects is left as it was.
                            If Not String.IsNullOrEmpty(ScanConfiguration.Dimension.X) Then

                                If IsNumeric(ScanConfiguration.Dimension.X) Then
                                    doublex = Convert.ToDouble(ScanConfiguration.Dimension.X, Globalization.CultureInfo.CurrentCulture)
                                    ScanConfiguration.Dimension.X = Convert.ToString(doublex, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            End If
                            Dim doubley As Double
                            If Not String.IsNullOrEmpty(ScanConfiguration.Dimension.Y) Then

                                ' Y follows the same rule as X. On the "Custom" path Dimension
                                ' must not be Nothing, or the method returns an empty string.
                                If IsNumeric(ScanConfiguration.Dimension.Y) Then
                                    doubley = Convert.ToDouble(ScanConfiguration.Dimension.Y, Globalization.CultureInfo.CurrentCulture)
                                    ScanConfiguration.Dimension.Y = Convert.ToString(doubley, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            End If

                        End If
                    End If

                    ' "CompactPdf" always keeps SignatureSetting, and "Pdf" keeps it only when
                    ' CanWritePdf is True. For example, "Pdf" with CanWritePdf False drops the
                    ' whole block, and so does every other format.
                    If (CanWritePdf AndAlso pgi.ScanConfiguration.FileFormat = "Pdf") OrElse pgi.ScanConfiguration.FileFormat = "CompactPdf" Then
                        With pgi.ScanConfiguration.SignatureSetting
                            ' A kept signature block carries EncryptionLevel only while
                            ' IsSignature is on.
                            If Not .IsSignature Then
                                .EncryptionLevel = Nothing
                            End If
                        End With
                    Else
                        pgi.ScanConfiguration.SignatureSetting = Nothing
                    End If

                    ' A disabled searchable PDF sends Enable "Off" with no language, direction or
                    ' auto-file-name data.
                    With pgi.ScanConfiguration.SearchablePdf
                        If Not .IsEnable Then
                            .SelectLanguage = Nothing
                            .DirectionCorrectionSetting = Nothing
                            .SearchablePdfAutoFileName = Nothing
                            .Enable = "Off"
                        Else
                            'OK.
                        End If
                    End With

                    ' OfficeOpenXml settings survive only for the "OfficeOpenXml", "Docx" and
                    ' "Xlsx" formats.
                    If pgi.ScanConfiguration.FileFormat = "OfficeOpenXml" OrElse pgi.ScanConfiguration.FileFormat = "Docx" OrElse pgi.ScanConfiguration.FileFormat = "Xlsx" Then
                        'PageはOKです

                        If Not pgi.ScanConfiguration.OfficeOpenXml.IsOcrEnable Then
                            pgi.ScanConfiguration.OfficeOpenXml.SelectLanguage = Nothing
                            ' Without OCR, the language and direction data are dropped and the
                            ' output type is forced to "ImageOnly", whatever was chosen.
                            pgi.ScanConfiguration.OfficeOpenXml.OutputType = "ImageOnly"
                            pgi.ScanConfiguration.OfficeOpenXml.DirectionCorrectionSetting = Nothing
                        End If
                    Else
                        pgi.ScanConfiguration.OfficeOpenXml = Nothing
                    End If

                    ' Each erase margin is normalized on its own, using the same culture
                    ' conversion as Dimension. One doublex is reused because each value is written
                    ' back before the next is parsed.
                    With pgi.ScanConfiguration.OriginalErase
                        Dim doublex As Double

                        If Not String.IsNullOrEmpty(.Center) Then

                            If IsNumeric(.Center) Then
                                doublex = Convert.ToDouble(.Center, Globalization.CultureInfo.CurrentCulture)
                                .Center = Convert.ToString(doublex, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If
                        If Not String.IsNullOrEmpty(.Top) Then

                            If IsNumeric(.Top) Then
                                doublex = Convert.ToDouble(.Top, Globalization.CultureInfo.CurrentCulture)
                                .Top = Convert.ToString(doublex, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If
                        If Not String.IsNullOrEmpty(.Bottom) Then

                            If IsNumeric(.Bottom) Then
                                doublex = Convert.ToDouble(.Bottom, Globalization.CultureInfo.CurrentCulture)
                                .Bottom = Convert.ToString(doublex, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If
                        If Not String.IsNullOrEmpty(.Left) Then

                            If IsNumeric(.Left) Then
                                doublex = Convert.ToDouble(.Left, Globalization.CultureInfo.CurrentCulture)
                                .Left = Convert.ToString(doublex, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If
                        If Not String.IsNullOrEmpty(.Right) Then

                            If IsNumeric(.Right) Then
                                doublex = Convert.ToDouble(.Right, Globalization.CultureInfo.CurrentCulture)
                                .Right = Convert.ToString(doublex, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If
                    End With

                    ' The bind margin Value gets the same culture conversion.
                    With pgi.ScanConfiguration.Bind
                        Dim doublex As Double
                        If Not String.IsNullOrEmpty(.Value) Then
                            If IsNumeric(.Value) Then
                                doublex = Convert.ToDouble(.Value, Globalization.CultureInfo.CurrentCulture)
                                .Value = Convert.ToString(doublex, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If
                    End With
                    ' An empty PageUnit is set to Nothing, so empty and missing are handled alike.
                    If pgi.ScanConfiguration.PageUnit Is Nothing OrElse pgi.ScanConfiguration.PageUnit.Length = 0 Then
                        pgi.ScanConfiguration.PageUnit = Nothing

                    End If

                    'datestamp
                    With pgi.PrintConfiguration.TextPrintInfo
                        ' The stamp blocks are read from pgi.PrintConfiguration, which the scan
                        ' branch keeps. A disabled date stamp keeps only Enable "false". The
                        ' disabled literal differs by element: "false" here and for the page and
                        ' image stamps, "Off" for the header/footer stamp.
                        If Not .DateStamp.IsEnable Then
                            With .DateStamp
                                'Conditional branch does not exist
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
                            ' An enabled date stamp still drops CharacterSize but keeps
                            ' CharacterPoint, Position and the other fields.
                            .DateStamp.CharacterSize = Nothing


                            'horizontal
                            With .DateStamp.PositionAdjust
                                ' Each position axis is handled on its own. A disabled axis loses
                                ' Direction and Value, and an enabled axis has its Value converted
                                ' to en-US, for example "1,5" to "1.5" under a comma-decimal
                                ' culture.
                                If Not .Horizontal.IsEnable Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else

                                    Dim doublex As Double
                                    If Not String.IsNullOrEmpty(.Horizontal.Value) Then

                                        If IsNumeric(.Horizontal.Value) Then
                                            doublex = Convert.ToDouble(.Horizontal.Value, Globalization.CultureInfo.CurrentCulture)
                                            .Horizontal.Value = Convert.ToString(doublex, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                        End If
                                    End If
                                End If

                                'vertical
                                If Not .Vertical.IsEnable Then
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    Dim doublex As Double
                                    If Not String.IsNullOrEmpty(.Vertical.Value) Then
                                        If IsNumeric(.Vertical.Value) Then
                                            doublex = Convert.ToDouble(.Vertical.Value, Globalization.CultureInfo.CurrentCulture)
                                            .Vertical.Value = Convert.ToString(doublex, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                        End If
                                    End If

                                End If
                            End With
                        End If

                        ' A disabled header/footer stamp sends only Enable "Off", with
                        ' HeaderFooterID cleared as well.
                        If Not .HeaderFooterStamp.IsEnable Then
                            With .HeaderFooterStamp
                                'Conditional branch does not exist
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
                            'stamp
                            With .HeaderFooterStamp

                                ' An enabled header/footer stamp sends only Enable and
                                ' HeaderFooterID. The texts, color and size are dropped even when
                                ' they were set.
                                .CharacterSize = Nothing
                                .Color = Nothing
                                .DateTimeInf = Nothing
                                .DistributionNumberInf = Nothing
                                .Footer = Nothing
                                .Header = Nothing

                                .Only1stPage = Nothing
                            End With
                        End If


                        ' A disabled page stamp keeps only Enable "false". Start page, chapter,
                        ' cover and insert options are all cleared.
                        If Not .PageStamp.IsEnable Then
                            With .PageStamp
                                'Conditional branch does not exist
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
                            ' The page stamp's position adjust follows the same per-axis rule as
                            ' the date stamp.
                            With .PageStamp.PositionAdjust
                                'horizontal
                                If Not .Horizontal.IsEnable Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    Dim doublex As Double
                                    If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                                        If IsNumeric(.Horizontal.Value) Then
                                            doublex = Convert.ToDouble(.Horizontal.Value, Globalization.CultureInfo.CurrentCulture)
                                            .Horizontal.Value = Convert.ToString(doublex, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                        End If
                                    End If
                                End If

                                'vertical
                                If Not .Vertical.IsEnable Then
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    Dim doublex As Double
                                    If Not String.IsNullOrEmpty(.Vertical.Value) Then
                                        If IsNumeric(.Vertical.Value) Then
                                            doublex = Convert.ToDouble(.Vertical.Value, Globalization.CultureInfo.CurrentCulture)
                                            .Vertical.Value = Convert.ToString(doublex, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                        End If
                                    End If
                                End If
                            End With
                        End If


                        ' A disabled image stamp keeps only Enable "false".
                        If Not .Stamp.IsEnable Then
                            With .Stamp
                                'Conditional branch does not exist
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
                            ' The image stamp's position adjust follows the same per-axis rule.
                            With .Stamp.PositionAdjust
                                'horizontal
                                If Not .Horizontal.IsEnable Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    Dim doublex As Double
                                    If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                                        If IsNumeric(.Horizontal.Value) Then
                                            doublex = Convert.ToDouble(.Horizontal.Value, Globalization.CultureInfo.CurrentCulture)
                                            .Horizontal.Value = Convert.ToString(doublex, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                        End If
                                    End If
                                End If

                                'vertical
                                If Not .Vertical.IsEnable Then
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    Dim doublex As Double
                                    If Not String.IsNullOrEmpty(.Vertical.Value) Then
                                        If IsNumeric(.Vertical.Value) Then
                                            doublex = Convert.ToDouble(.Vertical.Value, Globalization.CultureInfo.CurrentCulture)
                                            .Vertical.Value = Convert.ToString(doublex, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                        End If
                                    End If
                                End If
                            End With

                            ' "FixedStamp" keeps Type and drops DownloadFileID. Any other
                            ' TypeSelect, including Nothing, keeps DownloadFileID and drops Type.
                            If .Stamp.TypeSelect = "FixedStamp" Then
                                .Stamp.DownloadFileID = Nothing

                            Else

                                .Stamp.Type = Nothing

                            End If
                        End If
                    End With

                End If

                ' The pruned copy is serialized with CProgramKey given explicitly as the type and
                ' with the caller's namespace.
                Dim msg As String = CXmlSerializeUtility.GetSerializedXml(pgi, GetType(DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKey), MessageNamespace)



                'Ver4.0以降の修正
                '出力結果始まり
                msg = msg.Replace("<FaxConfiguration />", "")
                ' These replacements match only the exact self-closing text. An element with
                ' attributes or child nodes stays in the message.
                msg = msg.Replace("<AttachmentFileSetting />", "")

                ' The tag edits below run only when at least one switch is on. With both switches
                ' off, the message keeps what serialization produced, apart from the global
                ' removals further down.
                If pgi.IsEnableScanSetting OrElse pgi.IsEnableCommunicationSetting Then
                    ' With communication enabled, the whole JobInfo is passed to replaceTag with
                    ' an element holding only JobName. The name is read from pg, not pgi, and goes
                    ' through ToSafeHtml before it is concatenated into the XML text.
                    If pgi.IsEnableCommunicationSetting Then
                        'jobinfo
                        msg = replaceTag(msg, "JobInfo", "<JobInfo><JobName>" & ToSafeHtml(pg.JobCommonConfiguration.JobInfo.JobName) & "</JobName></JobInfo>")
                    Else
                        ' For a scan-only key, JobInfo is handed to delTag.
                        msg = delTag(msg, "JobInfo") 'scan設定のみの時には出力してはいけない
                    End If

                    If pgi.IsEnableScanSetting Then
                        'validはdeleteするが、invalidにはタグを作る
                        msg = delTag(msg, "Brightness")
                        msg = delTag(msg, "Contrast")
                        msg = delTag(msg, "Saturation")
                        msg = delTag(msg, "Red")
                        msg = delTag(msg, "Green")
                        msg = delTag(msg, "Blue")
                        msg = delTag(msg, "Hue")
                        msg = delTag(msg, "MonochromeDensity")
                        msg = delTag(msg, "Balance")
                        msg = delTag(msg, "Thick")
                        ' Only the empty forms of these two elements are removed, so ones that
                        ' carry content stay.
                        msg = msg.Replace("<NegPosReverse />", "")
                        msg = msg.Replace("<NoImageAreaErase />", "")

                        'モデルビューのpgを渡すと、autoの場合に、選択してあってもxmlに出力されない
                        'のでメソッドに渡す変数を変更
                        If pgi.ScanConfiguration.OriginalSize.IsAutoInfo Then
                            ' An empty SizeCode is removed only for auto size. A fixed-size key
                            ' keeps its SizeCode element.
                            msg = msg.Replace("<SizeCode />", "")
                        End If
                        ' An empty FeedDirection is removed in every scan case, which covers the
                        ' auto and "Custom" paths that cleared it above.
                        msg = msg.Replace("<FeedDirection />", "")
                        msg = delTag(msg, "EncipherPdfSetting")
                        msg = delTag(msg, "Smime")
                    Else
                        ' For a communication-only key, ScanConfiguration is handed to delTag.
                        msg = delTag(msg, "ScanConfiguration")
                    End If

                    If pgi.IsEnableCommunicationSetting Then
                    End If

                End If

                ' This removal and the two below run whatever the switches are, including when
                ' both are off.
                msg = msg.Replace("<CertificationData />", "")
                ' IndexOf returns -1 when the text is missing, so SmimeSetting is deleted only
                ' when an empty CertSize element appears in the message.
                If msg.IndexOf("<CertSize />") > 0 Then

                    msg = delTag(msg, "SmimeSetting")
                End If

                ' An empty NumberOfOriginal element is removed in every case.
                msg = msg.Replace("<NumberOfOriginal />", "")

                Return msg
            Catch ex As Exception
                ' Any exception, such as the null accesses noted above, ends here. An empty string
                ' is the method's only failure signal, so callers see no exception.
                Return ""
            End Try
        End Function

    End Class

End Namespace
