' Builds an XML message string from a program key. The key is copied, and the copy is pruned so
' that only the settings for its send mode and its enabled scan and communication settings remain.
' Numeric text fields are rewritten in en-US number format, and the copy is serialized under the
' given namespace. The resulting text is then edited with literal replacements and with the
' replaceTag and delTag helpers. The order matters: the send-mode branch relies on everything
' having been cleared first, the string edits come after the object pruning, and any exception
' along the way yields an empty string.
Imports System.Globalization

Namespace Utility
Partial Public Class CMessageUtility

    ''' <summary>
    ''' Takes the source key, the namespace passed to the serializer, and a flag that decides
    ''' whether a plain "Pdf" file format keeps its signature settings. Every edit is made on
    ''' pgCopy, and pg is read only to restore the parts that survive the pruning.
    ''' </summary>
    Public Shared Function GetProgramKeyMessage(ByVal pg As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CProgramKey, ByVal MessageNamespace As String, ByVal CanWritePdf As Boolean) As String
        ' Created outside the Try, so a failure in Copy reaches the caller as an exception instead
        ' of being turned into an empty string by the Catch below.
        Dim pgCopy As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CProgramKey = pg.Copy()

        Try

            ' Clears every send-mode, fax, print and photo sub-part first, so the Select Case
            ' below only has to restore the one branch that matches SendMode. Anything it does not
            ' restore stays Nothing in the output.
            pgCopy.SendConfiguration.AddressInfo.AbbrNo = Nothing
            pgCopy.SendConfiguration.AddressInfo.BoxMode = Nothing
            pgCopy.SendConfiguration.AddressInfo.EmailMode = Nothing
            pgCopy.SendConfiguration.AddressInfo.FaxMode = Nothing
            pgCopy.SendConfiguration.AddressInfo.FtpServerMode = Nothing
            pgCopy.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
            pgCopy.SendConfiguration.AddressInfo.IfaxMode = Nothing
            pgCopy.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
            pgCopy.SendConfiguration.AddressInfo.SipFaxMode = Nothing
            pgCopy.SendConfiguration.AddressInfo.SmbMode = Nothing
            pgCopy.SendConfiguration.AddressInfo.SmimeData = Nothing
            pgCopy.SendConfiguration.AddressInfo.WebDavMode = Nothing
            pgCopy.SendConfiguration.NotificationMode = Nothing
            pgCopy.FaxConfiguration.FaxCommonMode = Nothing
            pgCopy.FaxConfiguration.FaxSendMode = Nothing
            pgCopy.FaxConfiguration.IfaxMode = Nothing
            pgCopy.FaxConfiguration.NetworkFaxMode = Nothing
            pgCopy.PrintConfiguration.Finishing = Nothing
            pgCopy.PrintConfiguration.PrintCommon = Nothing
            pgCopy.PrintConfiguration.TextPrintInfo.Numbering = Nothing
            pgCopy.PrintConfiguration.TextPrintInfo.Overlay = Nothing
            pgCopy.PrintConfiguration.TextPrintInfo.TintBlockWatermark = Nothing
            pgCopy.PrintConfiguration.TextPrintInfo.Watermark = Nothing
            pgCopy.SendConfiguration.AddressInfo.PhotoData = Nothing
            pgCopy.SendConfiguration.AddressInfo.PhotoEditFlag = Nothing
            pgCopy.SendConfiguration.AddressInfo.PhotoSize = Nothing

            '送信タイプによってデータを設定する
            Select Case pgCopy.SendConfiguration.AddressInfo.SendMode
                ' Each case restores only its own mode from pg. For example, SendMode "SipFax"
                ' gets back SipFaxMode, plus NetworkFaxMode and FaxCommonMode when pg has them,
                ' and every other mode stays cleared. "None" and any value not listed restore
                ' nothing.
                Case "Email"
                    ' The non-fax modes assign pg's own object, while the fax-related sub-parts
                    ' below are taken through Copy() and can then be edited without touching pg's
                    ' instance.
                    pgCopy.SendConfiguration.AddressInfo.EmailMode = pg.SendConfiguration.AddressInfo.EmailMode
                Case "Smb"
                    pgCopy.SendConfiguration.AddressInfo.SmbMode = pg.SendConfiguration.AddressInfo.SmbMode
                Case "Box"
                    pgCopy.SendConfiguration.AddressInfo.BoxMode = pg.SendConfiguration.AddressInfo.BoxMode
                Case "Ifax"
                    pgCopy.SendConfiguration.AddressInfo.IfaxMode = pg.SendConfiguration.AddressInfo.IfaxMode
                    ' Guarded because pg's FaxConfiguration or IfaxMode may be Nothing. In that
                    ' case only the address-side IfaxMode is restored.
                    If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.IfaxMode Is Nothing Then
                        pgCopy.FaxConfiguration.IfaxMode = pg.FaxConfiguration.IfaxMode.Copy()
                        If Not pgCopy.FaxConfiguration.IfaxMode.Capability Is Nothing Then
                            ' The capability flag is set on the copy, so an Ifax key always
                            ' carries IsIfaxCapability = True in its message whenever a Capability
                            ' object is present.
                            pgCopy.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                        End If
                        pgCopy.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                    End If
                Case "Fax"
                    pgCopy.SendConfiguration.AddressInfo.FaxMode = pg.SendConfiguration.AddressInfo.FaxMode
                    ' Unlike the Ifax and network fax cases, this branch has no Nothing check on
                    ' pg.FaxConfiguration or FaxCommonMode.
                    pgCopy.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                Case "Ftp"
                    pgCopy.SendConfiguration.AddressInfo.FtpServerMode = pg.SendConfiguration.AddressInfo.FtpServerMode
                Case "WebDav"
                    pgCopy.SendConfiguration.AddressInfo.WebDavMode = pg.SendConfiguration.AddressInfo.WebDavMode
                Case "SipFax"
                    pgCopy.SendConfiguration.AddressInfo.SipFaxMode = pg.SendConfiguration.AddressInfo.SipFaxMode
                    ' SipFax and IPAddressFax share the same pattern: the network fax settings and
                    ' the common fax settings are each copied only when present in pg.
                    If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.NetworkFaxMode Is Nothing Then
                        pgCopy.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy()
                    End If
                    If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.FaxCommonMode Is Nothing Then
                        pgCopy.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                    End If
                Case "IPAddressFax"
                    pgCopy.SendConfiguration.AddressInfo.IPAddressFaxMode = pg.SendConfiguration.AddressInfo.IPAddressFaxMode
                    If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.NetworkFaxMode Is Nothing Then
                        pgCopy.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy()
                    End If
                    If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.FaxCommonMode Is Nothing Then
                        pgCopy.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                    End If
                Case "Abbr"
                    pgCopy.SendConfiguration.AddressInfo.AbbrNo = pg.SendConfiguration.AddressInfo.AbbrNo
                Case "GroupAbbr"
                    pgCopy.SendConfiguration.AddressInfo.GroupAbbrNo = pg.SendConfiguration.AddressInfo.GroupAbbrNo
                Case "None"
            End Select

            '通信設定ありならば
            If pgCopy.IsEnableCommunicationSetting Then
                ' NotificationMode was cleared with the rest. It comes back for every send mode,
                ' but only when communication settings are enabled.
                pgCopy.SendConfiguration.NotificationMode = pg.SendConfiguration.NotificationMode.Copy()
                Select Case pgCopy.SendConfiguration.AddressInfo.SendMode
                    ' FaxSendMode is restored for the fax-capable modes and also for None, Abbr
                    ' and GroupAbbr. For Email, Smb, Box, Ftp and WebDav it stays Nothing.
                    Case "Fax", "Ifax", "SipFax", "None", "IPAddressFax", "Abbr", "GroupAbbr"
                        pgCopy.FaxConfiguration.FaxSendMode = pg.FaxConfiguration.FaxSendMode.Copy()
                End Select
            End If
            'また、In/OutSideは5.4では無いが、空要素になっている
            'これにより、シリアライズされる値は無効と判定されているので
            'Nothingにしておく
            If Not pgCopy.FaxConfiguration Is Nothing AndAlso Not pgCopy.FaxConfiguration.FaxCommonMode Is Nothing _
                AndAlso Not pgCopy.FaxConfiguration.FaxCommonMode.InOutSide Is Nothing _
                AndAlso String.Empty.Equals(pgCopy.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                ' Only an Enable that is exactly the empty string matches, because
                ' String.Empty.Equals(Nothing) is False. An InOutSide whose Enable is Nothing is
                ' therefore kept.
                pgCopy.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
            End If


            With pgCopy.SendConfiguration.AddressInfo
                ' Photo data and size were already cleared at the start. Icon and image type are
                ' cleared here as well, so no picture-related address data reaches the message in
                ' any send mode.
                .PhotoData = Nothing
                .PhotoSize = Nothing
                .IconID = Nothing
                .ImageType = Nothing
            End With

            ' Every generated message carries SendGroup "Send", whatever the source key held.
            pgCopy.SendConfiguration.SendGroup = "Send"

            ' The three-way split depends on the two flags. If neither is enabled, everything
            ' except the send and fax parts is dropped. Communication without scan keeps a trimmed
            ' JobCommonConfiguration. If scan is enabled, the third branch runs whether or not
            ' communication is enabled.
            If pgCopy.IsEnableScanSetting = False And pgCopy.IsEnableCommunicationSetting = False Then

                pgCopy.PrintConfiguration = Nothing
                pgCopy.ScanConfiguration = Nothing
                pgCopy.JobCommonConfiguration = Nothing

            ElseIf pgCopy.IsEnableCommunicationSetting = True And pgCopy.IsEnableScanSetting = False Then
                pgCopy.PrintConfiguration = Nothing
                pgCopy.ScanConfiguration = Nothing

                ' Only the job-info fields listed here are cleared. JobName is left in place, and
                ' the JobInfo element is later replaced by one holding only JobName.
                pgCopy.JobCommonConfiguration.ColorInfo = Nothing
                pgCopy.JobCommonConfiguration.ImageAdjust = Nothing
                pgCopy.JobCommonConfiguration.JobInfo.BoxAttribute = Nothing
                pgCopy.JobCommonConfiguration.JobInfo.BoxID = Nothing
                pgCopy.JobCommonConfiguration.JobInfo.BoxJobIDList = Nothing
                pgCopy.JobCommonConfiguration.JobInfo.JobType = Nothing
                pgCopy.JobCommonConfiguration.JobInfo.LockJobInfo = Nothing
                pgCopy.JobCommonConfiguration.JobInfo.Password = Nothing
                pgCopy.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                pgCopy.JobCommonConfiguration.JobInfo.TrackInfo = Nothing

            ElseIf pgCopy.IsEnableScanSetting Then

                ' There are three cases. Auto size drops SizeCode, FeedDirection and Dimension. A
                ' standard SizeCode keeps code and feed direction but drops Dimension. "Custom"
                ' keeps Dimension but drops FeedDirection.
                With pgCopy.ScanConfiguration.OriginalSize

                    '用紙自動選択の場合はSizeCodeおよびDimensionは解除
                    If .IsAutoInfo Then
                        .SizeCode = Nothing
                        .FeedDirection = Nothing
                        .Dimension = Nothing
                    Else
                        Dim value As Double
                        Dim result As String
                        If .SizeCode <> "Custom" Then
                            .Dimension = Nothing
                        Else
                            .FeedDirection = Nothing
                            If Not String.IsNullOrEmpty(.Dimension.X) Then
                                If IsNumeric(.Dimension.X) Then
                                    ' The value is parsed in the current culture and written back
                                    ' in en-US form. For example, under a culture that uses a
                                    ' comma decimal separator, "210,5" becomes 210.5 and is stored
                                    ' as "210.5". Text that IsNumeric rejects is left unchanged.
                                    value = Convert.ToDouble(.Dimension.X, CultureInfo.CurrentCulture)
                                    result = value.ToString(CultureInfo.GetCultureInfo("en-Us"))
                                    .Dimension.X = result
                                End If
                            End If
                            If Not String.IsNullOrEmpty(.Dimension.Y) Then
                                If IsNumeric(.Dimension.Y) Then
                                    value = Convert.ToDouble(.Dimension.Y, CultureInfo.CurrentCulture)
                                    result = value.ToString(CultureInfo.GetCultureInfo("en-Us"))
                                    .Dimension.Y = result
                                End If
                            End If

                        End If
                    End If
                End With

                '前回設定刷新
                If (CanWritePdf = True AndAlso pgCopy.ScanConfiguration.FileFormat = "Pdf") OrElse pgCopy.ScanConfiguration.FileFormat = "CompactPdf" Then
                    ' Reached when CanWritePdf is True and the format is "Pdf", or when the format
                    ' is "CompactPdf" regardless of CanWritePdf. The signature block is kept, but
                    ' EncryptionLevel is cleared unless signing is on.
                    With pgCopy.ScanConfiguration.SignatureSetting
                        If Not .IsSignature Then
                            .EncryptionLevel = Nothing
                        End If
                    End With
                Else
                    ' Every other format, including "Pdf" when CanWritePdf is False, loses the
                    ' signature settings entirely.
                    pgCopy.ScanConfiguration.SignatureSetting = Nothing
                End If

                With pgCopy.ScanConfiguration.SearchablePdf
                    ' A disabled searchable-PDF setting keeps only its Enable flag, which is
                    ' forced to "Off", so the language, direction and auto-name settings are not
                    ' carried into the message.
                    If Not .IsEnable Then
                        .SelectLanguage = Nothing
                        .DirectionCorrectionSetting = Nothing
                        .SearchablePdfAutoFileName = Nothing
                        .Enable = "Off"
                    End If
                End With

                'Office Open XMLのOCR設定
                If pgCopy.ScanConfiguration.FileFormat = "OfficeOpenXml" OrElse pgCopy.ScanConfiguration.FileFormat = "Docx" OrElse pgCopy.ScanConfiguration.FileFormat = "Xlsx" Then
                    ' The OCR sub-settings apply only to the three Office Open XML formats. With
                    ' OCR off, the language and direction settings are dropped and OutputType is
                    ' pinned to "ImageOnly".
                    If pgCopy.ScanConfiguration.OfficeOpenXml.IsOcrEnable = False Then
                        pgCopy.ScanConfiguration.OfficeOpenXml.SelectLanguage = Nothing
                        pgCopy.ScanConfiguration.OfficeOpenXml.OutputType = "ImageOnly"
                        pgCopy.ScanConfiguration.OfficeOpenXml.DirectionCorrectionSetting = Nothing
                    End If
                Else
                    ' For any other file format, the whole Office Open XML block is removed from
                    ' the copy.
                    pgCopy.ScanConfiguration.OfficeOpenXml = Nothing
                End If

                '原稿消し設定
                With pgCopy.ScanConfiguration.OriginalErase
                    ' Each of the five erase widths (center and four edges) goes through the same
                    ' conversion to en-US format. Empty or non-numeric values are left as they
                    ' are.
                    If Not String.IsNullOrEmpty(.Center) Then
                        If IsNumeric(.Center) Then
                            Dim value As Double = Convert.ToDouble(.Center, CultureInfo.CurrentCulture)
                            Dim result As String = value.ToString(CultureInfo.GetCultureInfo("en-Us"))
                            .Center = result
                        End If
                    End If

                    If Not String.IsNullOrEmpty(.Top) Then
                        If IsNumeric(.Top) Then
                            Dim value As Double = Convert.ToDouble(.Top, CultureInfo.CurrentCulture)
                            Dim result As String = value.ToString(CultureInfo.GetCultureInfo("en-Us"))
                            .Top = result
                        End If
                    End If

                    If Not String.IsNullOrEmpty(.Bottom) Then
                        If IsNumeric(.Bottom) Then
                            Dim value As Double = Convert.ToDouble(.Bottom, CultureInfo.CurrentCulture)
                            Dim result As String = value.ToString(CultureInfo.GetCultureInfo("en-Us"))
                            .Bottom = result
                        End If
                    End If

                    If Not String.IsNullOrEmpty(.Left) Then
                        If IsNumeric(.Left) Then
                            Dim value As Double = Convert.ToDouble(.Left, CultureInfo.CurrentCulture)
                            Dim result As String = value.ToString(CultureInfo.GetCultureInfo("en-Us"))
                            .Left = result
                        End If
                    End If

                    If Not String.IsNullOrEmpty(.Right) Then
                        If IsNumeric(.Right) Then
                            Dim value As Double = Convert.ToDouble(.Right, CultureInfo.CurrentCulture)
                            Dim result As String = value.ToString(CultureInfo.GetCultureInfo("en-Us"))
                            .Right = result
                        End If
                    End If
                End With

                With pgCopy.ScanConfiguration.Bind
                    ' The binding value is converted in the same way as the erase widths, from the
                    ' current culture to en-US text.
                    If Not String.IsNullOrEmpty(.Value) Then
                        If IsNumeric(.Value) Then
                            Dim value As Double = Convert.ToDouble(.Value, CultureInfo.CurrentCulture)
                            Dim result As String = value.ToString(CultureInfo.GetCultureInfo("en-Us"))
                            .Value = result
                        End If
                    End If
                End With

                'Surface Longの未設定対応
                If pgCopy.ScanConfiguration.PageUnit Is Nothing OrElse pgCopy.ScanConfiguration.PageUnit.Length = 0 Then
                    ' An empty PageUnit string is turned into Nothing, so an empty value and a
                    ' missing value end up the same before serialization.
                    pgCopy.ScanConfiguration.PageUnit = Nothing
                End If
                ' PrintConfiguration is still present on this branch, and its text-print stamps
                ' are pruned one by one. Each stamp follows the same pattern: if disabled, it is
                ' reduced to its Enable value; if enabled, its position offsets are normalized.
                With pgCopy.PrintConfiguration.TextPrintInfo
                    ' A disabled date stamp keeps only Enable, set to the string "false". The
                    ' header/footer stamp below uses "Off" instead.
                    If Not .DateStamp.IsEnable Then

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
                        ' Even when the date stamp is enabled, CharacterSize is always dropped.
                        .DateStamp.CharacterSize = Nothing
                        With .DateStamp.PositionAdjust
                            ' Each axis is handled on its own. A disabled axis loses its direction
                            ' and value, and an enabled axis has its value converted to en-US
                            ' number text, for example "3,5" to "3.5" under a comma-decimal
                            ' culture.
                            If Not .Horizontal.IsEnable Then
                                With .Horizontal
                                    .Direction = Nothing
                                    .Value = Nothing
                                End With
                            Else
                                If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                                    If IsNumeric(.Horizontal.Value) Then
                                        Dim value As Double = Convert.ToDouble(.Horizontal.Value, CultureInfo.CurrentCulture)
                                        Dim result As String = value.ToString(CultureInfo.GetCultureInfo("en-Us"))
                                        .Horizontal.Value = result
                                    End If
                                End If
                            End If

                            If Not .Vertical.IsEnable Then
                                With .Vertical
                                    .Direction = Nothing
                                    .Value = Nothing
                                End With
                            Else
                                If Not String.IsNullOrEmpty(.Vertical.Value) Then
                                    If IsNumeric(.Vertical.Value) Then
                                        Dim value As Double = Convert.ToDouble(.Vertical.Value, CultureInfo.CurrentCulture)
                                        Dim result As String = value.ToString(CultureInfo.GetCultureInfo("en-Us"))
                                        .Vertical.Value = result
                                    End If
                                End If
                            End If
                        End With
                    End If

                    '======ヘッダーフッタースタンプ====================================================================
                    If Not .HeaderFooterStamp.IsEnable Then

                        ' A disabled header/footer stamp is reduced to Enable = "Off" with every
                        ' detail cleared, including HeaderFooterID.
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

                        ' An enabled header/footer stamp clears the same detail fields but keeps
                        ' HeaderFooterID and its Enable value. The ID is the only setting that
                        ' differs between the two branches.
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
                    '===================================================================================================

                    If Not .PageStamp.IsEnable Then

                        ' A disabled page stamp keeps only Enable = "false". All numbering,
                        ' placement and insertion options are cleared.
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

                        ' The horizontal and vertical offsets of an enabled page stamp follow the
                        ' same axis rules as the date stamp.
                        With .PageStamp.PositionAdjust
                            If Not .Horizontal.IsEnable Then
                                With .Horizontal
                                    .Direction = Nothing
                                    .Value = Nothing
                                End With
                            Else
                                If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                                    If IsNumeric(.Horizontal.Value) Then
                                        Dim value As Double = Convert.ToDouble(.Horizontal.Value, CultureInfo.CurrentCulture)
                                        Dim result As String = value.ToString(CultureInfo.GetCultureInfo("en-Us"))
                                        .Horizontal.Value = result
                                    End If
                                End If
                            End If

                            If Not .Vertical.IsEnable Then
                                With .Vertical
                                    .Direction = Nothing
                                    .Value = Nothing
                                End With
                            Else
                                If Not String.IsNullOrEmpty(.Vertical.Value) Then
                                    If IsNumeric(.Vertical.Value) Then
                                        Dim value As Double = Convert.ToDouble(.Vertical.Value, CultureInfo.CurrentCulture)
                                        Dim result As String = value.ToString(CultureInfo.GetCultureInfo("en-Us"))
                                        .Vertical.Value = result
                                    End If
                                End If
                            End If
                        End With
                    End If

                    If Not .Stamp.IsEnable Then

                        ' A disabled stamp is reduced to Enable = "false". Its type, file
                        ' reference and placement are cleared.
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

                        ' The offsets of an enabled stamp follow the same per-axis
                        ' clear-or-convert rules as the other stamps.
                        With .Stamp.PositionAdjust
                            If Not .Horizontal.IsEnable Then
                                With .Horizontal
                                    .Direction = Nothing
                                    .Value = Nothing
                                End With
                            Else
                                If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                                    If IsNumeric(.Horizontal.Value) Then
                                        Dim value As Double = Convert.ToDouble(.Horizontal.Value, CultureInfo.CurrentCulture)
                                        Dim result As String = value.ToString(CultureInfo.GetCultureInfo("en-Us"))
                                        .Horizontal.Value = result
                                    End If
                                End If
                            End If

                            If Not .Vertical.IsEnable Then
                                With .Vertical
                                    .Direction = Nothing
                                    .Value = Nothing
                                End With
                            Else
                                If Not String.IsNullOrEmpty(.Vertical.Value) Then
                                    If IsNumeric(.Vertical.Value) Then
                                        Dim value As Double = Convert.ToDouble(.Vertical.Value, CultureInfo.CurrentCulture)
                                        Dim result As String = value.ToString(CultureInfo.GetCultureInfo("en-Us"))
                                        .Vertical.Value = result
                                    End If
                                End If
                            End If
                        End With

                        ' Only one stamp source survives. "FixedStamp" keeps Type and drops
                        ' DownloadFileID, while any other TypeSelect, including Nothing, keeps
                        ' DownloadFileID and drops Type.
                        If .Stamp.TypeSelect = "FixedStamp" Then
                            .Stamp.DownloadFileID = Nothing
                        Else
                            .Stamp.Type = Nothing
                        End If

                    End If

                End With

            End If

            ' Serialization sees only what the pruning above left in pgCopy, and the namespace
            ' comes from the caller.
            Dim msg As String = CXmlSerializeUtility.GetSerializedXml(pgCopy, GetType(DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CProgramKey), MessageNamespace)
            '----------追加-----------------
            '空の要素をここで消してあげる必要がある
            'Ex. 機器設定で、「FTP設定」をオフにした状態の場合、
            'PostionAdjustの要素が　<PositionAdjust> <Horizontal /> ～　になるため、これを削除するコードを追記
            msg = msg.Replace("<FaxConfiguration />", "")
            ' These are exact literal matches. They remove the element only in the self-closing
            ' form with a space before the slash, as it appears in the serialized text.
            msg = msg.Replace("<AttachmentFileSetting />", "")

            ' The JobInfo and scan-tag edits run only when at least one setting group is enabled.
            ' When both are disabled, the text keeps whatever the serializer produced for those
            ' parts.
            If pgCopy.IsEnableScanSetting OrElse pgCopy.IsEnableCommunicationSetting Then
                'xToolBand2(s40)の場合、通信設定は記録しない
                If pgCopy.IsEnableCommunicationSetting Then
                    ' The JobName is read from the original pg, not from the copy, and passed
                    ' through ToSafeHtml before being put into the replacement JobInfo text.
                    msg = replaceTag(msg, "JobInfo", "<JobInfo><JobName>" & ToSafeHtml(pg.JobCommonConfiguration.JobInfo.JobName) & "</JobName></JobInfo>")
                Else
                    ' When communication is not enabled, JobInfo is handed to delTag rather than
                    ' rebuilt.
                    msg = delTag(msg, "JobInfo")
                End If

                If pgCopy.IsEnableScanSetting Then
                    '2011/08/31 背景色設定削除対応
                    'xToolBand3,4では、スキャン設定内 未使用項目
                    '2012/09/10 xToolBand2(s40)対応
                    msg = delTag(msg, "Brightness")        '背景色
                    ' The image-adjustment tags are passed to delTag by name one at a time, so
                    ' each call works on the text returned by the previous one.
                    msg = delTag(msg, "Contrast")          '濃度
                    msg = delTag(msg, "Saturation")        '彩度
                    msg = delTag(msg, "Red")          '赤調整
                    msg = delTag(msg, "Green")        '緑調整
                    msg = delTag(msg, "Blue")           '青調整
                    msg = delTag(msg, "Hue")          '色相
                    msg = delTag(msg, "MonochromeDensity")      '単色濃度
                    msg = delTag(msg, "Balance")         'バランス
                    msg = delTag(msg, "Thick")          '地色除去

                    ' These two only drop the empty self-closing forms, so a reversal or erase
                    ' element that has content stays in the message.
                    msg = msg.Replace("<NegPosReverse />", "")      'ネガポジ反転
                    msg = msg.Replace("<NoImageAreaErase />", "")      '余白消し
                    ' The empty SizeCode element is stripped only for auto size, which is the case
                    ' where the size pruning set SizeCode to Nothing.
                    If pgCopy.ScanConfiguration.OriginalSize.IsAutoInfo Then
                        msg = msg.Replace("<SizeCode />", "")
                    End If

                    ' The empty FeedDirection element is stripped for every size mode, because
                    ' both the auto and the custom paths clear it.
                    msg = msg.Replace("<FeedDirection />", "")
                    '非対応機能のxmlタグで残っている部分の削除
                    msg = delTag(msg, "EncipherPdfSetting")      'PDF暗号化設定
                    ' The encryption and S/MIME signature tags are handed to delTag whenever scan
                    ' settings are enabled, independent of the earlier signature pruning.
                    msg = delTag(msg, "Smime")      'Smime署名

                Else
                    ' With communication enabled and scan disabled, the ScanConfiguration tag is
                    ' passed to delTag. The object itself was already set to Nothing in the second
                    ' branch above.
                    msg = delTag(msg, "ScanConfiguration")
                End If

                If pgCopy.IsEnableCommunicationSetting Then
                    '通信設定は削除の予定でしたが保留になりました
                End If


            End If


            '証明書データの部分は削除する
            msg = msg.Replace("<CertificationData />", "")

            ' IndexOf returns -1 when the text is absent. The whole SmimeSetting element goes to
            ' delTag only when an empty CertSize element is found at a position after the start of
            ' the message.
            If msg.IndexOf("<CertSize />") > 0 Then
                msg = delTag(msg, "SmimeSetting")
            End If

            'COTと後方互換性あるため、これを削除
            Dim retMsg As String = msg.Replace("<NumberOfOriginal />", "")

            ' Returns the text after its final replacement, in which any empty NumberOfOriginal
            ' element has been removed.
            Return retMsg
        Catch ex As Exception
            ' Any exception inside the Try, whether from pruning a missing sub-object, converting
            ' a number or serializing, is swallowed, and the caller receives an empty string in
            ' place of a message.
            Return ""
        Finally

        End Try

    End Function


End Class
End Namespace
