' Builds the XML message for one program key by pruning a copy of it down to the settings that
' apply, serializing that copy, and then stripping leftover elements from the XML text.
' GetProgramKeyMessage first clears every send-mode, fax and print sub-setting on the copy. It
' then restores from the original only the ones that match the address SendMode, and trims scan,
' print and job data according to the key's scan and communication enable flags. Decimal strings
' in sizes, erase margins, binding and stamp offsets are rewritten from the current culture into
' en-US form before serialization. The serialized string then passes through a chain of Replace,
' delTag and replaceTag calls, each taking the previous result, and any exception yields an empty
' string.
Namespace Utility
    Partial Public Class CMessageUtility

#Region "Get Program Key Message"
        ''' <summary>
        ''' Returns the serialized program key in MessageNamespace, or an empty string if any step
        ''' throws. CanWritePdf only affects whether a Pdf file format keeps its signature setting;
        ''' CompactPdf keeps it regardless of this flag.
        ''' </summary>
        Public Shared Function GetProgramKeyMessage(ByVal pg As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CProgramKey, ByVal MessageNamespace As String, ByVal CanWritePdf As Boolean) As String
            Dim msg As String
            Dim result As String
            ' All pruning is done on pgClone, while pg is only read: to restore the members the
            ' send mode needs, to copy fax and notification settings, and later to take the job
            ' name.
            Dim pgClone As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CProgramKey = pg.Copy()

            ' The member chains below are dereferenced without checks except where an If tests for
            ' Nothing, so any step that throws ends in the Catch and the empty-string result.
            Try
                ' Sendタグ内消去

                ' SendMode情報整合性のための消去
                pgClone.SendConfiguration.AddressInfo.AbbrNo = Nothing
                pgClone.SendConfiguration.AddressInfo.BoxMode = Nothing
                pgClone.SendConfiguration.AddressInfo.EmailMode = Nothing
                pgClone.SendConfiguration.AddressInfo.FaxMode = Nothing
                pgClone.SendConfiguration.AddressInfo.FtpServerMode = Nothing
                pgClone.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
                pgClone.SendConfiguration.AddressInfo.IfaxMode = Nothing
                pgClone.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing

                pgClone.SendConfiguration.AddressInfo.SipFaxMode = Nothing
                pgClone.SendConfiguration.AddressInfo.SmbMode = Nothing
                pgClone.SendConfiguration.AddressInfo.SmimeData = Nothing
                pgClone.SendConfiguration.AddressInfo.WebDavMode = Nothing
                pgClone.SendConfiguration.NotificationMode = Nothing

                ' All four fax sub-settings are cleared. The Ifax, Fax, SipFax and IPAddressFax
                ' cases below restore FaxCommonMode and, for the network fax modes,
                ' NetworkFaxMode. FaxSendMode is only restored later, when communication settings
                ' are enabled.
                pgClone.FaxConfiguration.FaxCommonMode = Nothing
                pgClone.FaxConfiguration.FaxSendMode = Nothing
                pgClone.FaxConfiguration.IfaxMode = Nothing
                pgClone.FaxConfiguration.NetworkFaxMode = Nothing

                ' Finishing, common print settings and these text-print items are cleared and
                ' never restored, so the only text-print items that can reach the message are the
                ' date, header/footer, page and general stamps handled further down.
                pgClone.PrintConfiguration.Finishing = Nothing
                pgClone.PrintConfiguration.PrintCommon = Nothing
                pgClone.PrintConfiguration.TextPrintInfo.Numbering = Nothing
                pgClone.PrintConfiguration.TextPrintInfo.Overlay = Nothing
                pgClone.PrintConfiguration.TextPrintInfo.TintBlockWatermark = Nothing

                pgClone.PrintConfiguration.TextPrintInfo.Watermark = Nothing

                pgClone.SendConfiguration.AddressInfo.PhotoData = Nothing
                pgClone.SendConfiguration.AddressInfo.PhotoEditFlag = Nothing
                pgClone.SendConfiguration.AddressInfo.PhotoSize = Nothing

                ' Restores exactly one destination block from the original. For example, SendMode
                ' "Smb" puts back only SmbMode, while "None" or any value not listed leaves every
                ' block cleared. The restored address members are assigned straight from pg
                ' without Copy, unlike the fax settings.
                Select Case pgClone.SendConfiguration.AddressInfo.SendMode
                    Case "Email"
                        pgClone.SendConfiguration.AddressInfo.EmailMode = pg.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        pgClone.SendConfiguration.AddressInfo.SmbMode = pg.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        pgClone.SendConfiguration.AddressInfo.BoxMode = pg.SendConfiguration.AddressInfo.BoxMode
                    Case "Ifax"
                        pgClone.SendConfiguration.AddressInfo.IfaxMode = pg.SendConfiguration.AddressInfo.IfaxMode
                        ' Ifax copies the fax-side IfaxMode and FaxCommonMode only when the
                        ' original has a FaxConfiguration with an IfaxMode; otherwise only the
                        ' address-side IfaxMode is kept.
                        If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.IfaxMode Is Nothing Then
                            pgClone.FaxConfiguration.IfaxMode = pg.FaxConfiguration.IfaxMode.Copy()
                            If Not pgClone.FaxConfiguration.IfaxMode.Capability Is Nothing Then
                                '[iFAX廃止対応]
                                'iFAX機能が「Enable=True」になるため、以下を追加
                                pgClone.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                            End If
                            '[iFAX廃止対応]
                            'iFAXの場合にFaxCommonModeを取得するように変更
                            pgClone.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                        End If
                    Case "Fax"
                        pgClone.SendConfiguration.AddressInfo.FaxMode = pg.SendConfiguration.AddressInfo.FaxMode
                        pgClone.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                    Case "Ftp"
                        pgClone.SendConfiguration.AddressInfo.FtpServerMode = pg.SendConfiguration.AddressInfo.FtpServerMode
                    Case "WebDav"
                        pgClone.SendConfiguration.AddressInfo.WebDavMode = pg.SendConfiguration.AddressInfo.WebDavMode
                    Case "SipFax"
                        pgClone.SendConfiguration.AddressInfo.SipFaxMode = pg.SendConfiguration.AddressInfo.SipFaxMode
                        ' SipFax and IPAddressFax share the same rule: NetworkFaxMode and
                        ' FaxCommonMode are each copied only if the original has them, so either
                        ' one may stay cleared on its own.
                        If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.NetworkFaxMode Is Nothing Then
                            pgClone.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy()
                        End If
                        If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.FaxCommonMode Is Nothing Then
                            pgClone.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                        End If
                    Case "IPAddressFax"
                        pgClone.SendConfiguration.AddressInfo.IPAddressFaxMode = pg.SendConfiguration.AddressInfo.IPAddressFaxMode
                        If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.NetworkFaxMode Is Nothing Then
                            pgClone.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy()
                        End If

                        If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.FaxCommonMode Is Nothing Then
                            pgClone.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                        End If
                    Case "Abbr"
                        pgClone.SendConfiguration.AddressInfo.AbbrNo = pg.SendConfiguration.AddressInfo.AbbrNo
                    Case "GroupAbbr"
                        pgClone.SendConfiguration.AddressInfo.GroupAbbrNo = pg.SendConfiguration.AddressInfo.GroupAbbrNo
                    Case "None"
                        'NOP
                End Select

                'iFaxの場合にFaxSendModeのアドレス情報を設定する
                If pgClone.IsEnableCommunicationSetting Then

                    ' NotificationMode was cleared above for every key and is put back only here,
                    ' so a key with communication disabled carries no notification settings.
                    pgClone.SendConfiguration.NotificationMode = pg.SendConfiguration.NotificationMode.Copy()

                    ' FaxSendMode is restored for the fax-type modes plus None, Abbr and
                    ' GroupAbbr. For Email, Smb, Box, Ftp and WebDav it stays cleared even when
                    ' communication is enabled.
                    Select Case pgClone.SendConfiguration.AddressInfo.SendMode
                        Case "Fax", _
                         "Ifax", _
                         "SipFax", _
                         "None", _
                         "IPAddressFax", _
                         "Abbr", _
                         "GroupAbbr"
                            pgClone.FaxConfiguration.FaxSendMode = pg.FaxConfiguration.FaxSendMode.Copy()
                    End Select

                End If

                'ASD#1858　2014/04/18　「ASD」Fax送信先が登録された郵便番号の中に市外局番がはじめから登録された部分のみで含まれる場合、当該市外局番部分が欠落して登録されるため誤ったFaxの宛先が登録される

                If Not pgClone.FaxConfiguration Is Nothing AndAlso _
                   Not pgClone.FaxConfiguration.FaxCommonMode Is Nothing AndAlso _
                   Not pgClone.FaxConfiguration.FaxCommonMode.InOutSide Is Nothing AndAlso _
                   String.Empty.Equals(pgClone.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                    ' Reached only when the whole chain exists and Enable equals an empty string
                    ' exactly. Such an InOutSide is dropped whole rather than serialized with a
                    ' blank value, while a Nothing or non-empty Enable leaves it in place.
                    pgClone.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                End If

                '顔写真（写真データ、写真サイズ）を消去
                'アドレス基本項目内のアイコン情報を消去
                With pgClone.SendConfiguration.AddressInfo
                    ' Photo data and size are cleared again after the SendMode restore, together
                    ' with IconID and ImageType, so no image data from the address reaches the
                    ' message. SendGroup is then fixed to "Send" whatever the key held.
                    .PhotoData = Nothing
                    .PhotoSize = Nothing
                    .IconID = Nothing
                    .ImageType = Nothing
                End With

                'Product固有変換 MFP0139：パラメータ削除
                pgClone.SendConfiguration.SendGroup = "Send"

                ' 通信・ScanPrint項目の数値丸め込み処理を行う
                ' 絶対座標の丸め込み処理
                If Not pgClone.IsEnableScanSetting And Not pgClone.IsEnableCommunicationSetting Then
                    'すべての項目がDisableであれば削除
                    pgClone.PrintConfiguration = Nothing
                    ' Neither scan nor communication is enabled: print, scan and job-common data
                    ' are dropped whole, and the tag-stripping block after serialization is
                    ' skipped for this key.
                    pgClone.ScanConfiguration = Nothing
                    pgClone.JobCommonConfiguration = Nothing
                ElseIf pgClone.IsEnableCommunicationSetting And Not pgClone.IsEnableScanSetting Then
                    ' Communication only: print and scan data go, and JobCommonConfiguration is
                    ' kept but loses colour, image adjustment and the listed JobInfo members.
                    ' JobInfo members not listed, such as JobName, stay on the copy, and after
                    ' serialization JobInfo is rebuilt from pg's JobName anyway.
                    pgClone.PrintConfiguration = Nothing
                    pgClone.ScanConfiguration = Nothing
                    pgClone.JobCommonConfiguration.ColorInfo = Nothing
                    pgClone.JobCommonConfiguration.ImageAdjust = Nothing
                    pgClone.JobCommonConfiguration.JobInfo.BoxAttribute = Nothing
                    pgClone.JobCommonConfiguration.JobInfo.BoxID = Nothing
                    pgClone.JobCommonConfiguration.JobInfo.BoxJobIDList = Nothing
                    pgClone.JobCommonConfiguration.JobInfo.JobType = Nothing
                    pgClone.JobCommonConfiguration.JobInfo.LockJobInfo = Nothing
                    pgClone.JobCommonConfiguration.JobInfo.Password = Nothing
                    pgClone.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                    pgClone.JobCommonConfiguration.JobInfo.TrackInfo = Nothing
                ElseIf pgClone.IsEnableScanSetting Then

                    ' Scan enabled, with or without communication: nothing is dropped wholesale
                    ' here, and each scan and stamp setting is pruned or normalized one by one
                    ' below.
                    With pgClone.ScanConfiguration.OriginalSize

                        ' An auto-detected size keeps no size data at all. Any SizeCode other than
                        ' "Custom" keeps SizeCode and FeedDirection but no Dimension, and "Custom"
                        ' keeps the Dimension and drops FeedDirection.
                        If .IsAutoInfo Then
                            .SizeCode = Nothing
                            .FeedDirection = Nothing
                            .Dimension = Nothing
                        ElseIf .SizeCode <> "Custom" Then
                            .Dimension = Nothing
                        Else
                            .FeedDirection = Nothing

                            Dim TmpX As Double
                            Dim TmpY As Double

                            ' Values are parsed in the current culture and rewritten in en-US
                            ' form. For example, under a culture with a comma decimal separator,
                            ' "210,5" parses to 210.5 and is stored as "210.5". Empty, Nothing or
                            ' non-numeric strings are left unchanged.
                            If Not String.IsNullOrEmpty(.Dimension.X) AndAlso IsNumeric(.Dimension.X) Then
                                TmpX = Convert.ToDouble(.Dimension.X, Globalization.CultureInfo.CurrentCulture)
                                .Dimension.X = Convert.ToString(TmpX, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            End If

                            If Not String.IsNullOrEmpty(.Dimension.Y) AndAlso IsNumeric(.Dimension.Y) Then
                                TmpY = Convert.ToDouble(.Dimension.Y, Globalization.CultureInfo.CurrentCulture)
                                .Dimension.Y = Convert.ToString(TmpY, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            End If

                        End If

                    End With

                    ' Signature data survives only for CompactPdf, or for Pdf when CanWritePdf is
                    ' True. For example, FileFormat "Pdf" with CanWritePdf False sets
                    ' SignatureSetting to Nothing. When it survives but IsSignature is False, only
                    ' EncryptionLevel is removed.
                    If (CanWritePdf AndAlso pgClone.ScanConfiguration.FileFormat = "Pdf") OrElse pgClone.ScanConfiguration.FileFormat = "CompactPdf" Then
                        With pgClone.ScanConfiguration.SignatureSetting
                            If Not .IsSignature Then
                                .EncryptionLevel = Nothing
                            End If
                        End With
                    Else
                        pgClone.ScanConfiguration.SignatureSetting = Nothing
                    End If

                    'セレクタON時、サーチャブルPDFに関連するデータの削除を行う
                    With pgClone.ScanConfiguration.SearchablePdf
                        ' A disabled searchable PDF keeps its element, but Enable is forced to
                        ' "Off" and its language, direction correction and auto file name are
                        ' cleared.
                        If Not .IsEnable Then
                            .SelectLanguage = Nothing
                            .DirectionCorrectionSetting = Nothing

                            .SearchablePdfAutoFileName = Nothing
                            .Enable = "Off"
                        End If
                    End With

                    ' OfficeOpenXml settings are kept only for the three Office formats; for any
                    ' other FileFormat the whole block is removed.
                    Select Case pgClone.ScanConfiguration.FileFormat
                        Case "OfficeOpenXml", "Docx", "Xlsx"
                            ' With OCR off, the language and direction correction are cleared and
                            ' OutputType is forced; with OCR on, all OfficeOpenXml values pass
                            ' through unchanged.
                            If pgClone.ScanConfiguration.OfficeOpenXml.IsOcrEnable = False Then
                                pgClone.ScanConfiguration.OfficeOpenXml.SelectLanguage = Nothing
                                '仕様変更のため旧VLにアップするDBデータ変更 [SRC Ver1.99]
                                'OfficeOpenXml.OutputTypeには「ImageOnly」固定のためFileFormatの設定内容に合わせる
                                pgClone.ScanConfiguration.OfficeOpenXml.OutputType = "ImageOnly"
                                pgClone.ScanConfiguration.OfficeOpenXml.DirectionCorrectionSetting = Nothing
                            End If
                        Case Else
                            pgClone.ScanConfiguration.OfficeOpenXml = Nothing
                    End Select

                    With pgClone.ScanConfiguration.OriginalErase
                        Dim TmpCenter As Double
                        Dim TmpTop As Double
                        Dim TmpBottom As Double
                        Dim TmpLeft As Double
                        Dim TmpRight As Double

                        ' Each of the five erase widths is normalized on its own with the same
                        ' parse-and-reformat rule used for the custom dimension, so one
                        ' non-numeric edge leaves the others unaffected.
                        If Not String.IsNullOrEmpty(.Center) AndAlso IsNumeric(.Center) Then
                            TmpCenter = Convert.ToDouble(.Center, Globalization.CultureInfo.CurrentCulture)
                            .Center = Convert.ToString(TmpCenter, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        End If

                        If Not String.IsNullOrEmpty(.Top) AndAlso IsNumeric(.Top) Then
                            TmpTop = Convert.ToDouble(.Top, Globalization.CultureInfo.CurrentCulture)
                            .Top = Convert.ToString(TmpTop, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        End If

                        If Not String.IsNullOrEmpty(.Bottom) AndAlso IsNumeric(.Bottom) Then
                            TmpBottom = Convert.ToDouble(.Bottom, Globalization.CultureInfo.CurrentCulture)
                            .Bottom = Convert.ToString(TmpBottom, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        End If

                        If Not String.IsNullOrEmpty(.Left) AndAlso IsNumeric(.Left) Then
                            TmpLeft = Convert.ToDouble(.Left, Globalization.CultureInfo.CurrentCulture)
                            .Left = Convert.ToString(TmpLeft, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        End If

                        If Not String.IsNullOrEmpty(.Right) AndAlso IsNumeric(.Right) Then
                            TmpRight = Convert.ToDouble(.Right, Globalization.CultureInfo.CurrentCulture)
                            .Right = Convert.ToString(TmpRight, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        End If
                    End With

                    ' 相対座標の丸め込み処理
                    With pgClone.ScanConfiguration.Bind
                        Dim TmpBind As Double
                        ' The binding value goes through the same current-culture to en-US
                        ' rewrite, for example "5,5" becoming "5.5" under a comma-decimal culture.
                        If Not String.IsNullOrEmpty(.Value) AndAlso IsNumeric(.Value) Then
                            TmpBind = Convert.ToDouble(.Value, Globalization.CultureInfo.CurrentCulture)
                            .Value = Convert.ToString(TmpBind, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        End If
                    End With


                    ' An empty PageUnit string is turned into Nothing, so an empty value is handed
                    ' to the serializer the same way as an absent one.
                    If (pgClone.ScanConfiguration.PageUnit Is Nothing) OrElse (pgClone.ScanConfiguration.PageUnit.Length = 0) Then
                        pgClone.ScanConfiguration.PageUnit = Nothing
                    End If

                    ' The stamp rules below work on PrintConfiguration, which this branch has not
                    ' set to Nothing. Each stamp is either disabled, with Enable written as a
                    ' literal string and its details cleared, or enabled, with its position
                    ' offsets normalized.
                    With pgClone.PrintConfiguration.TextPrintInfo

                        ' A disabled date stamp gets Enable "false", while the header/footer stamp
                        ' below uses "Off"; each stamp writes its own literal value.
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
                            ' An enabled date stamp still loses CharacterSize. Only the position
                            ' axes whose IsEnable is True keep Direction and Value, and that Value
                            ' is rewritten in en-US form.
                            .DateStamp.CharacterSize = Nothing

                            With .DateStamp.PositionAdjust

                                If Not .Horizontal.IsEnable Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    Dim TmpHoriVal As Double
                                    If Not String.IsNullOrEmpty(.Horizontal.Value) AndAlso IsNumeric(.Horizontal.Value) Then
                                        TmpHoriVal = Convert.ToDouble(.Horizontal.Value, Globalization.CultureInfo.CurrentCulture)
                                        .Horizontal.Value = Convert.ToString(TmpHoriVal, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If

                                If Not .Vertical.IsEnable Then
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    Dim TmpVerVal As Double
                                    If Not String.IsNullOrEmpty(.Vertical.Value) AndAlso IsNumeric(.Vertical.Value) Then
                                        TmpVerVal = Convert.ToDouble(.Vertical.Value, Globalization.CultureInfo.CurrentCulture)
                                        .Vertical.Value = Convert.ToString(TmpVerVal, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If

                            End With
                        End If

                        ' For the header/footer stamp, the enabled case clears the same details as
                        ' the disabled case except Enable and HeaderFooterID, so an enabled stamp
                        ' is sent with little more than its ID.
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

                        ' The page stamp follows the date stamp pattern: when disabled it writes
                        ' Enable "false" and clears its details, and when enabled it keeps its
                        ' details and normalizes only the enabled position axes.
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
                            With .PageStamp.PositionAdjust

                                If Not .Horizontal.IsEnable Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    Dim TmpHoriVal As Double
                                    If Not String.IsNullOrEmpty(.Horizontal.Value) AndAlso IsNumeric(.Horizontal.Value) Then
                                        TmpHoriVal = Convert.ToDouble(.Horizontal.Value, Globalization.CultureInfo.CurrentCulture)
                                        .Horizontal.Value = Convert.ToString(TmpHoriVal, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If

                                If Not .Vertical.IsEnable Then
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    Dim TmpVerVal As Double
                                    If Not String.IsNullOrEmpty(.Vertical.Value) AndAlso IsNumeric(.Vertical.Value) Then
                                        TmpVerVal = Convert.ToDouble(.Vertical.Value, Globalization.CultureInfo.CurrentCulture)
                                        .Vertical.Value = Convert.ToString(TmpVerVal, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If

                            End With
                        End If


                        ' When disabled, the general stamp clears everything and writes Enable
                        ' "false". When enabled, it normalizes the offsets and then keeps only one
                        ' of the two sources chosen by TypeSelect.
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
                            With .Stamp.PositionAdjust
                                If Not .Horizontal.IsEnable Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    Dim TmpHoriVal As Double
                                    If Not String.IsNullOrEmpty(.Horizontal.Value) AndAlso IsNumeric(.Horizontal.Value) Then
                                        TmpHoriVal = Convert.ToDouble(.Horizontal.Value, Globalization.CultureInfo.CurrentCulture)
                                        .Horizontal.Value = Convert.ToString(TmpHoriVal, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If

                                If Not .Vertical.IsEnable Then
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    Dim TmpVerVal As Double
                                    If Not String.IsNullOrEmpty(.Vertical.Value) AndAlso IsNumeric(.Vertical.Value) Then
                                        TmpVerVal = Convert.ToDouble(.Vertical.Value, Globalization.CultureInfo.CurrentCulture)
                                        .Vertical.Value = Convert.ToString(TmpVerVal, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If

                            End With

                            ' "FixedStamp" keeps Type and drops DownloadFileID; any other
                            ' TypeSelect value, Nothing included, keeps DownloadFileID and drops
                            ' Type.
                            If .Stamp.TypeSelect = "FixedStamp" Then
                                .Stamp.DownloadFileID = Nothing
                            Else
                                .Stamp.Type = Nothing
                            End If

                        End If

                    End With

                End If

                'アドレス情報Xml作合成
                'ここでキー情報、送信項目、印刷項目、通信項目、ファックス項目を反映済みの内部変数pgをXml文字列に変換している
                result = CXmlSerializeUtility.GetSerializedXml(pgClone, GetType(DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CProgramKey), MessageNamespace)

                ' The edits from here on match literal tag text, so they depend on the exact form
                ' the serializer writes. Only the exact self-closing text "<FaxConfiguration />"
                ' is removed, and an element with attributes or content is left in place.
                result = result.Replace("<FaxConfiguration />", "")

                result = result.Replace("<AttachmentFileSetting />", "")

                ' Runs only when at least one flag is set; with both disabled, the print, scan and
                ' job-common objects were already set to Nothing before serialization.
                If pgClone.IsEnableScanSetting OrElse pgClone.IsEnableCommunicationSetting Then

                    ' With communication enabled, JobInfo is replaced by an element holding only
                    ' the job name, taken from pg rather than pgClone and passed through
                    ' ToSafeHtml before being placed between the tags. With scan only, JobInfo is
                    ' removed.
                    If pgClone.IsEnableCommunicationSetting Then
                        'Indentify 削除しない
                        result = replaceTag(result, "JobInfo", "<JobInfo><JobName>" & ToSafeHtml(pg.JobCommonConfiguration.JobInfo.JobName) & "</JobName></JobInfo>")
                    Else
                        result = delTag(result, "JobInfo")
                    End If

                    ' For a scan-enabled key, the image adjustment, encryption and S/MIME tags are
                    ' deleted from the text even though their objects stayed on the copy. A
                    ' communication-only key instead loses the whole ScanConfiguration element.
                    If pgClone.IsEnableScanSetting Then
                        result = delTag(result, "Brightness")
                        result = delTag(result, "Contrast")
                        result = delTag(result, "Saturation")
                        result = delTag(result, "Red")
                        result = delTag(result, "Green")
                        result = delTag(result, "Blue")
                        result = delTag(result, "Hue")
                        result = delTag(result, "MonochromeDensity")
                        result = delTag(result, "Balance")
                        result = delTag(result, "Thick")

                        result = result.Replace("<NegPosReverse />", "")
                        result = result.Replace("<NoImageAreaErase />", "")

                        ' An empty SizeCode element is removed only for auto-detected sizes, while
                        ' an empty FeedDirection element is removed in every scan-enabled case.
                        If pgClone.ScanConfiguration.OriginalSize.IsAutoInfo Then
                            result = result.Replace("<SizeCode />", "")
                        End If

                        result = result.Replace("<FeedDirection />", "")

                        result = delTag(result, "EncipherPdfSetting")
                        result = delTag(result, "Smime")
                    Else
                        result = delTag(result, "ScanConfiguration")
                    End If

                End If

                ' Continuum仕様変更 2008/11/26
                result = result.Replace("<CertificationData />", "")

                ' IndexOf returns -1 when the text has no empty CertSize element, so SmimeSetting
                ' is deleted only when that element is found after the first character of the
                ' text.
                Dim sIndex As Integer = result.IndexOf("<CertSize />")
                If sIndex > 0 Then
                    result = delTag(result, "SmimeSetting")
                End If

                ' This edit and the CertificationData and CertSize edits above run for every key,
                ' whatever the enable flags.
                result = result.Replace("<NumberOfOriginal />", "")

                ' msg receives the text only after every edit has completed without an exception.
                msg = result

            Catch ex As Exception
                ' Any exception from pruning, serialization or the tag edits discards the partial
                ' result, and the caller gets an empty string with no indication of the cause.
                msg = ""
            End Try

            Return msg

        End Function

#End Region

    End Class

End Namespace
