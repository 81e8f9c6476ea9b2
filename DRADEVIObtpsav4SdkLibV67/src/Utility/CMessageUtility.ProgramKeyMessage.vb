' Builds the XML message for a program key by pruning a working copy of the CProgramKey,
' serializing it, and then editing the XML text. First every per-destination section is cleared on
' the copy, and only the one matching SendMode is read back from the caller's pg. Then the
' communication and scan flags decide which configuration blocks survive, and numeric strings are
' rewritten from the current culture into en-US form. The copy is serialized with
' CXmlSerializeUtility under the given namespace, and leftover empty or unwanted elements are
' removed from the resulting string. Any exception makes the method return an empty string.
Imports System.Globalization
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address
Imports DRADEVIO.bt.psa.v4.SDKBaseLibrary

Namespace Utility
Partial Public Class CMessageUtility

    ''' <summary>
    ''' プログラムキー概要をXMLメッセージに変換する。
    ''' </summary>
    ''' <param name="pg">プログラムキーオブジェクト</param>
    ''' <param name="MessageNamespace">XML Namespaceのバージョン</param>
    ''' <param name="CanWritePdf">PDF暗号化機能が有効か</param>
    ''' <returns>String</returns>
    Public Shared Function GetProgramKeyMessage(ByVal pg As CProgramKey, ByVal MessageNamespace As String, ByVal CanWritePdf As Boolean) As String
        ' Holds the serialized XML, which is edited step by step after serialization and returned
        ' at the end.
        Dim w_Doc As String
        Dim pgk As CProgramKey
        ' All edits below are made on pgk. pg is only read, as the source for the sections
        ' restored by send mode, the notification and fax send settings, and the job name.
        pgk = pg.Copy()
        ' Every exception in the pruning, serialization or string edits is caught below, so
        ' callers get an empty string instead of an exception.
        Try
            With pgk

                ' Scratch values for the culture round trip. Each one holds a number parsed with
                ' the current culture just before it is written back as en-US text.
                Dim fDimension2X As Double
                Dim fDimension2Y As Double
                Dim fOriginalEraseCenter As Double
                Dim fOriginalEraseTop As Double
                Dim fOriginalEraseBottom As Double
                Dim fOriginalEraseLeft As Double
                Dim fOriginalEraseRight As Double
                Dim fBindValue As Double
                Dim fDateStampPositionAdjustHorizontalValue As Double
                Dim fDateStampPositionAdjustVerticalValue As Double
                Dim fPageStampPositionAdjustHorizontalValue As Double
                Dim fPageStampPositionAdjustVerticalValue As Double
                Dim fStampPositionAdjustHorizontalValue As Double
                Dim fStampPositionAdjustVerticalValue As Double

                ' Clears every destination section, whatever the send mode. The If chain below
                ' restores exactly one of them from pg, so the message carries only the
                ' destination data for the selected mode.
                .SendConfiguration.AddressInfo.AbbrNo = Nothing
                .SendConfiguration.AddressInfo.BoxMode = Nothing
                .SendConfiguration.AddressInfo.EmailMode = Nothing
                .SendConfiguration.AddressInfo.FaxMode = Nothing
                .SendConfiguration.AddressInfo.FtpServerMode = Nothing
                .SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
                .SendConfiguration.AddressInfo.IfaxMode = Nothing
                .SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
                .SendConfiguration.AddressInfo.SipFaxMode = Nothing
                .SendConfiguration.AddressInfo.SmbMode = Nothing
                .SendConfiguration.AddressInfo.SmimeData = Nothing
                .SendConfiguration.AddressInfo.WebDavMode = Nothing

                ' Cleared here and restored from pg only when communication settings are enabled.
                .SendConfiguration.NotificationMode = Nothing

                ' Fax sections are cleared for every mode. The Ifax, Fax, SipFax and IPAddressFax
                ' branches and the communication block put back only the parts they need.
                .FaxConfiguration.FaxCommonMode = Nothing
                .FaxConfiguration.FaxSendMode = Nothing
                .FaxConfiguration.IfaxMode = Nothing
                .FaxConfiguration.NetworkFaxMode = Nothing

                ' Print finishing, common print settings and these text-print items are never
                ' sent. Only the date, header/footer, page and general stamps under TextPrintInfo
                ' remain, and they are trimmed further in the scan branch.
                .PrintConfiguration.Finishing = Nothing
                .PrintConfiguration.PrintCommon = Nothing
                .PrintConfiguration.TextPrintInfo.Numbering = Nothing
                .PrintConfiguration.TextPrintInfo.Overlay = Nothing
                .PrintConfiguration.TextPrintInfo.TintBlockWatermark = Nothing
                .PrintConfiguration.TextPrintInfo.Watermark = Nothing

                ' Photo fields are cleared together with the other address data, so no image
                ' payload reaches the message.
                .SendConfiguration.AddressInfo.PhotoData = Nothing
                .SendConfiguration.AddressInfo.PhotoEditFlag = Nothing
                .SendConfiguration.AddressInfo.PhotoSize = Nothing

                '宛先情報
                Dim sendMode As String
                ' The copy's SendMode picks which destination section is restored. A value outside
                ' the listed strings, or "None", leaves every destination section cleared.
                sendMode = .SendConfiguration.AddressInfo.SendMode
                If sendMode = "Email" Then
                    .SendConfiguration.AddressInfo.EmailMode = pg.SendConfiguration.AddressInfo.EmailMode
                ElseIf sendMode = "Smb" Then
                    .SendConfiguration.AddressInfo.SmbMode = pg.SendConfiguration.AddressInfo.SmbMode
                ElseIf sendMode = "Box" Then
                    .SendConfiguration.AddressInfo.BoxMode = pg.SendConfiguration.AddressInfo.BoxMode
                ElseIf sendMode = "Ifax" Then
                    ' For Ifax, the Ifax fax settings and the common fax settings are restored
                    ' only when pg has a FaxConfiguration with an IfaxMode.
                    .SendConfiguration.AddressInfo.IfaxMode = pg.SendConfiguration.AddressInfo.IfaxMode
                    If (Not pg.FaxConfiguration Is Nothing) AndAlso _
                        (Not pg.FaxConfiguration.IfaxMode Is Nothing) Then
                        .FaxConfiguration.IfaxMode = pg.FaxConfiguration.IfaxMode.Copy()
                        If Not .FaxConfiguration.IfaxMode.Capability Is Nothing Then
                            ' The restored Ifax settings are marked as Ifax-capable whenever they
                            ' carry a Capability object.
                            .FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                        End If

                        .FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                    End If
                ElseIf sendMode = "Fax" Then

                    ' For plain Fax, the common fax settings are copied without the null checks
                    ' used in the network fax branches.
                    .SendConfiguration.AddressInfo.FaxMode = pg.SendConfiguration.AddressInfo.FaxMode
                    .FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                ElseIf sendMode = "Ftp" Then
                    .SendConfiguration.AddressInfo.FtpServerMode = pg.SendConfiguration.AddressInfo.FtpServerMode
                ElseIf sendMode = "WebDav" Then
                    .SendConfiguration.AddressInfo.WebDavMode = pg.SendConfiguration.AddressInfo.WebDavMode
                ElseIf sendMode = "SipFax" Then
                    ' SipFax and IPAddressFax handle their fax settings the same way:
                    ' NetworkFaxMode and FaxCommonMode are each restored only if present on pg.
                    .SendConfiguration.AddressInfo.SipFaxMode = pg.SendConfiguration.AddressInfo.SipFaxMode
                    If (Not pg.FaxConfiguration Is Nothing) AndAlso _
                        (Not pg.FaxConfiguration.NetworkFaxMode Is Nothing) Then
                        .FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy()
                    End If
                    If (Not pg.FaxConfiguration Is Nothing) AndAlso _
                        (Not pg.FaxConfiguration.FaxCommonMode Is Nothing) Then
                        .FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                    End If
                ElseIf sendMode = "IPAddressFax" Then
                    .SendConfiguration.AddressInfo.IPAddressFaxMode = pg.SendConfiguration.AddressInfo.IPAddressFaxMode
                    If (Not pg.FaxConfiguration Is Nothing) AndAlso _
                        (Not pg.FaxConfiguration.NetworkFaxMode Is Nothing) Then
                        .FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy()
                    End If
                    If (Not pg.FaxConfiguration Is Nothing) AndAlso _
                        (Not pg.FaxConfiguration.FaxCommonMode Is Nothing) Then
                        .FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                    End If
                ElseIf sendMode = "Abbr" Then

                    ' Abbreviated-number modes carry only the number. No fax configuration is
                    ' restored for them here.
                    .SendConfiguration.AddressInfo.AbbrNo = pg.SendConfiguration.AddressInfo.AbbrNo
                ElseIf sendMode = "GroupAbbr" Then

                    .SendConfiguration.AddressInfo.GroupAbbrNo = pg.SendConfiguration.AddressInfo.GroupAbbrNo
                ElseIf sendMode = "None" Then
                End If

                '通信設定
                If .IsEnableCommunicationSetting Then
                    ' With communication settings on, the notification settings always come back
                    ' from pg.
                    .SendConfiguration.NotificationMode = pg.SendConfiguration.NotificationMode.Copy()
                    Select Case .SendConfiguration.AddressInfo.SendMode
                        ' The fax-related modes, plus "None", "Abbr" and "GroupAbbr", also get the
                        ' fax send settings. Email, Smb, Box, Ftp and WebDav never do.
                        Case "Fax", "Ifax", "SipFax", "None", "IPAddressFax", "Abbr", "GroupAbbr"
                            .FaxConfiguration.FaxSendMode = pg.FaxConfiguration.FaxSendMode.Copy()
                    End Select
                End If

                ' An InOutSide whose Enable is exactly the empty string is dropped.
                ' String.Empty.Equals returns False for a Nothing Enable, so an InOutSide with
                ' Enable Nothing is kept.
                If Not .FaxConfiguration Is Nothing AndAlso Not .FaxConfiguration.FaxCommonMode Is Nothing AndAlso Not .FaxConfiguration.FaxCommonMode.InOutSide Is Nothing AndAlso String.Empty.Equals(.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                    .FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                End If

                ' Icon and image type are cleared as well, so no address image data of any kind is
                ' serialized.
                With .SendConfiguration.AddressInfo
                    .PhotoData = Nothing
                    .PhotoSize = Nothing
                    .IconID = Nothing
                    .ImageType = Nothing
                End With

                ' The send group is always forced to "Send", whatever value the program key held.
                .SendConfiguration.SendGroup = "Send"

                'スキャン設定
                If Not .IsEnableScanSetting And Not .IsEnableCommunicationSetting Then
                    ' With neither scan nor communication settings enabled, the print, scan and
                    ' job-common blocks are all dropped. The tag post-processing below is then
                    ' skipped entirely.
                    .PrintConfiguration = Nothing
                    .ScanConfiguration = Nothing
                    .JobCommonConfiguration = Nothing
                ' Communication-only case: scan and print blocks go, and JobCommonConfiguration is
                ' stripped of colour, image adjustment and every listed JobInfo field. After
                ' serialization, the JobInfo element is replaced with one holding only the job
                ' name.
                ElseIf .IsEnableCommunicationSetting And Not .IsEnableScanSetting Then
                    .PrintConfiguration = Nothing
                    .ScanConfiguration = Nothing
                    .JobCommonConfiguration.ColorInfo = Nothing
                    .JobCommonConfiguration.ImageAdjust = Nothing
                    .JobCommonConfiguration.JobInfo.BoxAttribute = Nothing
                    .JobCommonConfiguration.JobInfo.BoxID = Nothing
                    .JobCommonConfiguration.JobInfo.BoxJobIDList = Nothing
                    .JobCommonConfiguration.JobInfo.JobType = Nothing
                    .JobCommonConfiguration.JobInfo.LockJobInfo = Nothing
                    .JobCommonConfiguration.JobInfo.Password = Nothing
                    .JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                    .JobCommonConfiguration.JobInfo.TrackInfo = Nothing
                ' Scan enabled, with or without communication: the scan settings are trimmed item
                ' by item, and the text-print stamps are kept.
                ElseIf .IsEnableScanSetting Then
                    With .ScanConfiguration.OriginalSize
                        ' Auto-detected size sends no size code, feed direction or dimension.
                        ' After serialization, a self-closed SizeCode element is also removed for
                        ' this case.
                        If .IsAutoInfo Then
                            'オートプロファイルの場合、SizeCodeタグは空文字を設定する
                            .SizeCode = Nothing
                            .FeedDirection = Nothing
                            .Dimension = Nothing
                        Else
                            ' Custom size keeps Dimension but not FeedDirection. Any other size
                            ' code keeps FeedDirection and drops Dimension.
                            If .SizeCode = "Custom" Then
                                .FeedDirection = Nothing
                                If Not String.IsNullOrEmpty(.Dimension.X) AndAlso IsNumeric(.Dimension.X) Then
                                    fDimension2X = Convert.ToDouble(.Dimension.X, CultureInfo.CurrentCulture)
                                    .Dimension.X = Convert.ToString(fDimension2X, CultureInfo.GetCultureInfo("en-Us"))
                                End If
                                If Not String.IsNullOrEmpty(.Dimension.Y) AndAlso IsNumeric(.Dimension.Y) Then
                                    fDimension2Y = Convert.ToDouble(.Dimension.Y, CultureInfo.CurrentCulture)
                                    .Dimension.Y = Convert.ToString(fDimension2Y, CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            Else
                                .Dimension = Nothing
                            End If
                        End If
                    End With

                    'ファイル形式
                    If CanWritePdf AndAlso .ScanConfiguration.FileFormat = "Pdf" OrElse _
                        .ScanConfiguration.FileFormat = "CompactPdf" Then
                        ' AndAlso binds tighter than OrElse, so the test reads (CanWritePdf
                        ' AndAlso Pdf) OrElse CompactPdf. A CompactPdf scan keeps its signature
                        ' settings even when CanWritePdf is False.
                        With .ScanConfiguration.SignatureSetting
                            ' Without a signature, the encryption level is not sent.
                            If Not .IsSignature Then
                                .EncryptionLevel = Nothing
                            End If
                        End With
                    Else
                        ' Any other format, or Pdf when CanWritePdf is False, sends no signature
                        ' settings at all.
                        .ScanConfiguration.SignatureSetting = Nothing
                    End If

                    'サーチャブルPDF
                    With .ScanConfiguration.SearchablePdf
                        ' A disabled searchable PDF sends only Enable = "Off" and none of its
                        ' language, direction or file-name options.
                        If Not .IsEnable Then
                            .SelectLanguage = Nothing
                            .DirectionCorrectionSetting = Nothing
                            .SearchablePdfAutoFileName = Nothing
                            'サーチャブルPDF設定が無効の場合、設定なしに設定
                            '' dialogは設定なしがエンジン値Offになる
                            .Enable = "Off"
                        End If
                    End With

                    ' The three Office formats keep their OfficeOpenXml block. With OCR off,
                    ' language and direction correction are cleared, and the output type is forced
                    ' to "ImageOnly".
                    If .ScanConfiguration.FileFormat = "OfficeOpenXml" OrElse .ScanConfiguration.FileFormat = "Docx" OrElse .ScanConfiguration.FileFormat = "Xlsx" Then
                        If Not .ScanConfiguration.OfficeOpenXml.IsOcrEnable Then
                            .ScanConfiguration.OfficeOpenXml.SelectLanguage = Nothing
                            .ScanConfiguration.OfficeOpenXml.OutputType = "ImageOnly"
                            .ScanConfiguration.OfficeOpenXml.DirectionCorrectionSetting = Nothing
                        End If
                    Else
                        ' Every non-Office format drops the OfficeOpenXml block.
                        .ScanConfiguration.OfficeOpenXml = Nothing
                    End If

                    ' Each erase margin gets the same culture round trip as the custom dimensions.
                    ' Missing or non-numeric margins pass through as they are.
                    With .ScanConfiguration.OriginalErase
                        If Not String.IsNullOrEmpty(.Center) AndAlso IsNumeric(.Center) Then
                            fOriginalEraseCenter = Convert.ToDouble(.Center, CultureInfo.CurrentCulture)
                            .Center = Convert.ToString(fOriginalEraseCenter, CultureInfo.GetCultureInfo("en-Us"))
                        End If
                        If Not String.IsNullOrEmpty(.Top) AndAlso IsNumeric(.Top) Then
                            fOriginalEraseTop = Convert.ToDouble(.Top, CultureInfo.CurrentCulture)
                            .Top = Convert.ToString(fOriginalEraseTop, CultureInfo.GetCultureInfo("en-Us"))
                        End If
                        If Not String.IsNullOrEmpty(.Bottom) AndAlso IsNumeric(.Bottom) Then
                            fOriginalEraseBottom = Convert.ToDouble(.Bottom, CultureInfo.CurrentCulture)
                            .Bottom = Convert.ToString(fOriginalEraseBottom, CultureInfo.GetCultureInfo("en-Us"))
                        End If
                        If Not String.IsNullOrEmpty(.Left) AndAlso IsNumeric(.Left) Then
                            fOriginalEraseLeft = Convert.ToDouble(.Left, CultureInfo.CurrentCulture)
                            .Left = Convert.ToString(fOriginalEraseLeft, CultureInfo.GetCultureInfo("en-Us"))
                        End If
                        If Not String.IsNullOrEmpty(.Right) AndAlso IsNumeric(.Right) Then
                            fOriginalEraseRight = Convert.ToDouble(.Right, CultureInfo.CurrentCulture)
                            .Right = Convert.ToString(fOriginalEraseRight, CultureInfo.GetCultureInfo("en-Us"))
                        End If
                    End With

                    ' The binding value is normalized the same way, from current-culture text to
                    ' en-US text.
                    With .ScanConfiguration.Bind
                        If Not String.IsNullOrEmpty(.Value) AndAlso IsNumeric(.Value) Then
                            fBindValue = Convert.ToDouble(.Value, CultureInfo.CurrentCulture)
                            .Value = Convert.ToString(fBindValue, CultureInfo.GetCultureInfo("en-Us"))
                        End If
                    End With
                    'ページ単位（インチ、メートル）
                    If .ScanConfiguration.PageUnit Is Nothing OrElse .ScanConfiguration.PageUnit.Length = 0 Then
                        ' An empty PageUnit is turned into Nothing, so an empty string and an
                        ' absent value are handled the same way by the serializer.
                        .ScanConfiguration.PageUnit = Nothing
                    End If

                    ' Stamps follow one pattern. When disabled, only an Enable literal is kept.
                    ' When enabled, each position-adjust axis is either cleared (axis off) or has
                    ' its value normalized to en-US.
                    With .PrintConfiguration.TextPrintInfo
                        '日付スタンプ
                        If Not .DateStamp.IsEnable Then
                            With .DateStamp
                                ' The date stamp uses "false" as its disabled marker, while the
                                ' header/footer below uses "Off". Each stamp keeps its own
                                ' literal.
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
                            ' An enabled date stamp still never sends its character size.
                            .DateStamp.CharacterSize = Nothing
                            With .DateStamp.PositionAdjust
                                If Not .Horizontal.IsEnable Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    If Not String.IsNullOrEmpty(.Horizontal.Value) AndAlso IsNumeric(.Horizontal.Value) Then
                                        fDateStampPositionAdjustHorizontalValue = Convert.ToDouble(.Horizontal.Value, CultureInfo.CurrentCulture)
                                        .Horizontal.Value = Convert.ToString(fDateStampPositionAdjustHorizontalValue, CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If

                                If Not .Vertical.IsEnable Then
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    If Not String.IsNullOrEmpty(.Vertical.Value) AndAlso IsNumeric(.Vertical.Value) Then
                                        fDateStampPositionAdjustVerticalValue = Convert.ToDouble(.Vertical.Value, CultureInfo.CurrentCulture)
                                        .Vertical.Value = Convert.ToString(fDateStampPositionAdjustVerticalValue, CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If
                            End With
                        End If

                        'ヘッダー/フッター
                        If Not .HeaderFooterStamp.IsEnable Then
                            With .HeaderFooterStamp
                                ' A disabled header/footer sends only Enable = "Off".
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

                            With .HeaderFooterStamp
                                ' An enabled header/footer keeps only Enable and HeaderFooterID.
                                ' All its text, formatting and page options are cleared.
                                .CharacterSize = Nothing
                                .Color = Nothing
                                .DateTimeInf = Nothing
                                .DistributionNumberInf = Nothing
                                .Footer = Nothing
                                .Header = Nothing
                                .Only1stPage = Nothing
                            End With
                        End If
                        'ページスタンプ
                        If Not .PageStamp.IsEnable Then
                            With .PageStamp
                                ' A disabled page stamp sends only Enable = "false".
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
                            With .PageStamp.PositionAdjust
                                If Not .Horizontal.IsEnable Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    If Not String.IsNullOrEmpty(.Horizontal.Value) AndAlso IsNumeric(.Horizontal.Value) Then
                                        fPageStampPositionAdjustHorizontalValue = Convert.ToDouble(.Horizontal.Value, CultureInfo.CurrentCulture)
                                        .Horizontal.Value = Convert.ToString(fPageStampPositionAdjustHorizontalValue, CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If

                                If Not .Vertical.IsEnable Then
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    If Not String.IsNullOrEmpty(.Vertical.Value) AndAlso IsNumeric(.Vertical.Value) Then
                                        fPageStampPositionAdjustVerticalValue = Convert.ToDouble(.Vertical.Value, CultureInfo.CurrentCulture)
                                        .Vertical.Value = Convert.ToString(fPageStampPositionAdjustVerticalValue, CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If
                            End With
                        End If

                        'スタンプ
                        If Not .Stamp.IsEnable Then
                            With .Stamp
                                ' A disabled general stamp sends only Enable = "false".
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
                                If Not .Horizontal.IsEnable Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    If Not String.IsNullOrEmpty(.Horizontal.Value) AndAlso IsNumeric(.Horizontal.Value) Then
                                        fStampPositionAdjustHorizontalValue = Convert.ToDouble(.Horizontal.Value, CultureInfo.CurrentCulture)
                                        .Horizontal.Value = Convert.ToString(fStampPositionAdjustHorizontalValue, CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If

                                If Not .Vertical.IsEnable Then
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    If Not String.IsNullOrEmpty(.Vertical.Value) AndAlso IsNumeric(.Vertical.Value) Then
                                        fStampPositionAdjustVerticalValue = Convert.ToDouble(.Vertical.Value, CultureInfo.CurrentCulture)
                                        .Vertical.Value = Convert.ToString(fStampPositionAdjustVerticalValue, CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If

                            End With
                            ' A fixed stamp is identified by Type, so DownloadFileID is dropped.
                            ' Any other TypeSelect value keeps DownloadFileID and drops Type.
                            If .Stamp.TypeSelect = "FixedStamp" Then
                                .Stamp.DownloadFileID = Nothing
                            Else
                                .Stamp.Type = Nothing
                            End If
                        End If
                    End With
                End If
            End With

            ' The pruned copy is serialized with the caller's namespace. All edits after this
            ' point work on the XML text, not on objects.
            w_Doc = CXmlSerializeUtility.GetSerializedXml(pgk, GetType(CProgramKey), MessageNamespace)

            ' These replacements match only the exact self-closed spelling with a space before the
            ' slash. An element written any other way stays.
            w_Doc = w_Doc.Replace("<FaxConfiguration />", "")
            w_Doc = w_Doc.Replace("<AttachmentFileSetting />", "")

            If pgk.IsEnableScanSetting OrElse pgk.IsEnableCommunicationSetting Then
                If pgk.IsEnableCommunicationSetting Then
                    ' The JobInfo element is rebuilt from pg's job name, passed through ToSafeHtml
                    ' before it is inserted into the XML text, whatever JobInfo fields the copy
                    ' still held.
                    w_Doc = replaceTag(w_Doc, "JobInfo", "<JobInfo><JobName>" & ToSafeHtml(pg.JobCommonConfiguration.JobInfo.JobName) & "</JobName></JobInfo>")
                Else
                    ' Scan-only case: the JobInfo element is removed entirely.
                    w_Doc = delTag(w_Doc, "JobInfo")
                End If
                If pgk.IsEnableScanSetting Then
                    ' With scan settings on, these image adjustment and density elements are
                    ' always removed from the text.
                    w_Doc = delTag(w_Doc, "Brightness")
                    w_Doc = delTag(w_Doc, "Contrast")
                    w_Doc = delTag(w_Doc, "Saturation")
                    w_Doc = delTag(w_Doc, "Red")
                    w_Doc = delTag(w_Doc, "Green")
                    w_Doc = delTag(w_Doc, "Blue")
                    w_Doc = delTag(w_Doc, "Hue")
                    w_Doc = delTag(w_Doc, "MonochromeDensity")
                    w_Doc = delTag(w_Doc, "Balance")
                    w_Doc = delTag(w_Doc, "Thick")
                    ' Negative/positive reversal and no-image-area erase are removed only when
                    ' serialized as empty elements.
                    w_Doc = w_Doc.Replace("<NegPosReverse />", "")
                    w_Doc = w_Doc.Replace("<NoImageAreaErase />", "")
                    If pgk.ScanConfiguration.OriginalSize.IsAutoInfo Then 'カスタムサイズ自動判別の場合、SizeCodeタグを削除する
                        w_Doc = w_Doc.Replace("<SizeCode />", "")
                    End If
                    ' An empty FeedDirection is removed. This covers auto sizes and custom sizes,
                    ' where FeedDirection was cleared before serialization.
                    w_Doc = w_Doc.Replace("<FeedDirection />", "")
                    ' PDF encryption and S/MIME elements are removed from the scan section.
                    w_Doc = delTag(w_Doc, "EncipherPdfSetting")
                    w_Doc = delTag(w_Doc, "Smime")

                Else
                    ' Communication-only case: the ScanConfiguration element is removed from the
                    ' text.
                    w_Doc = delTag(w_Doc, "ScanConfiguration")
                End If
                If pgk.IsEnableCommunicationSetting Then
                End If
            End If

            ' The remaining edits run for every flag combination.
            w_Doc = w_Doc.Replace("<CertificationData />", "")

            ' An empty certificate-size element found after the start of the text causes the whole
            ' SmimeSetting element to be removed.
            If w_Doc.IndexOf("<CertSize />") > 0 Then
                w_Doc = delTag(w_Doc, "SmimeSetting")
            End If

            w_Doc = w_Doc.Replace("<NumberOfOriginal />", "")

            Return w_Doc

        Catch ex As Exception

            ' Any failure, including a missing sub-object reached during pruning, ends in an empty
            ' string.
            Return ""
        Finally

        End Try

    End Function

End Class
End Namespace
