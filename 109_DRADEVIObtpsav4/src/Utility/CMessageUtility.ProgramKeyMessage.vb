' Builds the XML message string the UI receives for a program key. The method works on a copy of
' the key: it first clears every destination, fax and print sub-setting, then restores from the
' original key only the parts that match the selected send mode and the scan and communication
' enable flags. It rewrites numeric strings from the current culture into en-US form and
' serializes the pruned copy with CXmlSerializeUtility. It then edits the XML text to drop empty
' or unwanted elements. Object pruning must come before serialization and the text edits after it;
' any exception returns an empty string.
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.Parameter

Namespace Utility

    Partial Public Class CMessageUtility

#Region "Getエレメント → UIメッセージ"
        ''' <summary>
        ''' プログラムキー からUI用メッセージXML文字列を作成する。
        ''' </summary>
        ''' <param name="pg">プログラムキー</param>
        ''' <returns>UI用メッセージXML文字列</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetProgramKeyMessage(ByVal pg As CProgramKey, ByVal MessageNamespace As String, ByVal CanWritePdf As Boolean) As String

            ' DO層の実装を共有するため、一旦PGを利用
            ' この関数のために不要な要素を削除し、PG層のSerializeで一旦要素を作り直す
            Dim pg2 As CProgramKey = pg.Copy
            ' Every step through serialization and the text edits sits inside this Try, so any
            ' exception returns "" instead of propagating. Callers cannot tell a failure from an
            ' empty message except by checking for the empty string.
            Try

                'UIに不要なプログラムキー要素を削除する
                pg2.SendConfiguration.AddressInfo.AbbrNo = Nothing
                ' Clears every destination-specific mode on the copy, whatever the send mode. The
                ' Select Case on SendMode below then restores exactly one of them from pg, which
                ' leaves only the selected destination in the message.
                pg2.SendConfiguration.AddressInfo.BoxMode = Nothing
                pg2.SendConfiguration.AddressInfo.EmailMode = Nothing
                pg2.SendConfiguration.AddressInfo.FaxMode = Nothing
                pg2.SendConfiguration.AddressInfo.FtpServerMode = Nothing
                pg2.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
                pg2.SendConfiguration.AddressInfo.IfaxMode = Nothing
                pg2.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
                pg2.SendConfiguration.AddressInfo.SipFaxMode = Nothing
                pg2.SendConfiguration.AddressInfo.SmbMode = Nothing
                pg2.SendConfiguration.AddressInfo.SmimeData = Nothing
                pg2.SendConfiguration.AddressInfo.WebDavMode = Nothing
                pg2.SendConfiguration.NotificationMode = Nothing
                ' All four fax sub-settings start out cleared. FaxCommonMode, IfaxMode and
                ' NetworkFaxMode come back only for the fax-type send modes below, and FaxSendMode
                ' comes back only when communication settings are enabled.
                pg2.FaxConfiguration.FaxCommonMode = Nothing
                pg2.FaxConfiguration.FaxSendMode = Nothing
                pg2.FaxConfiguration.IfaxMode = Nothing
                pg2.FaxConfiguration.NetworkFaxMode = Nothing
                ' These print elements are cleared unconditionally and are never restored later.
                ' The TextPrintInfo stamps that are not listed here (DateStamp, HeaderFooterStamp,
                ' PageStamp, Stamp) survive and are trimmed further down when scan settings are
                ' enabled.
                pg2.PrintConfiguration.Finishing = Nothing
                pg2.PrintConfiguration.PrintCommon = Nothing
                pg2.PrintConfiguration.TextPrintInfo.Numbering = Nothing
                pg2.PrintConfiguration.TextPrintInfo.Overlay = Nothing
                pg2.PrintConfiguration.TextPrintInfo.TintBlockWatermark = Nothing
                pg2.PrintConfiguration.TextPrintInfo.Watermark = Nothing

                'UIには未使用の為、削除
                pg2.SendConfiguration.AddressInfo.PhotoData = Nothing
                ' The photo edit flag is removed only here. PhotoData and PhotoSize are cleared
                ' again in the With block further down.
                pg2.SendConfiguration.AddressInfo.PhotoEditFlag = Nothing
                pg2.SendConfiguration.AddressInfo.PhotoSize = Nothing

                ' 選択された宛先の情報のみを残す
                Select Case pg2.SendConfiguration.AddressInfo.SendMode
                    ' Values are restored from the original pg, not from pg2, because pg2's copies
                    ' were just cleared. A SendMode that matches no Case, or "None", restores
                    ' nothing, so every destination mode stays cleared.
                    Case "Email"
                        ' E-mail宛先以外を削除
                        pg2.SendConfiguration.AddressInfo.EmailMode = pg.SendConfiguration.AddressInfo.EmailMode

                    ' The Smb destination mode is copied back from pg, so it is the only
                    ' destination mode left on pg2.
                    Case "Smb"
                        ' Smb宛先以外を削除
                        pg2.SendConfiguration.AddressInfo.SmbMode = pg.SendConfiguration.AddressInfo.SmbMode

                    ' The Box destination mode is copied back from pg, so it is the only
                    ' destination mode left on pg2.
                    Case "Box"
                        ' Box宛先以外を削除
                        pg2.SendConfiguration.AddressInfo.BoxMode = pg.SendConfiguration.AddressInfo.BoxMode

                    Case "Ifax"
                        ' Ifax宛先以外を削除
                        pg2.SendConfiguration.AddressInfo.IfaxMode = pg.SendConfiguration.AddressInfo.IfaxMode
                        ' An Ifax destination also needs the fax-side Ifax settings. They are
                        ' copied only when pg has both FaxConfiguration and IfaxMode; otherwise
                        ' pg2 keeps them cleared, and FaxCommonMode stays cleared too.
                        If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.IfaxMode Is Nothing Then
                            pg2.FaxConfiguration.IfaxMode = pg.FaxConfiguration.IfaxMode.Copy()
                            If Not pg2.FaxConfiguration.IfaxMode.Capability Is Nothing Then
                                ' The capability flag is forced to True on the copy only, so pg's
                                ' own IfaxMode is not changed. This happens only when a Capability
                                ' object exists.
                                pg2.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                            End If
                            ' FaxCommonMode is restored for Ifax only inside the null guard above.
                            ' If pg has no IfaxMode, common fax settings are left out of the
                            ' message.
                            pg2.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                        End If

                    ' Plain fax keeps the FaxMode destination and copies FaxCommonMode back.
                    ' Unlike the Ifax and network fax cases, this copy has no null guard.
                    Case "Fax"
                        ' Fax宛先以外を削除
                        pg2.SendConfiguration.AddressInfo.FaxMode = pg.SendConfiguration.AddressInfo.FaxMode
                        pg2.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                    ' The FTP server mode is copied back from pg, so it is the only destination
                    ' mode left on pg2.
                    Case "Ftp"
                        ' FTP宛先以外を削除
                        pg2.SendConfiguration.AddressInfo.FtpServerMode = pg.SendConfiguration.AddressInfo.FtpServerMode

                    ' The WebDav destination mode is copied back from pg, so it is the only
                    ' destination mode left on pg2.
                    Case "WebDav"
                        ' WEBDAV宛先以外を削除
                        pg2.SendConfiguration.AddressInfo.WebDavMode = pg.SendConfiguration.AddressInfo.WebDavMode

                    ' A SIP fax destination restores NetworkFaxMode and FaxCommonMode. Each is
                    ' restored through its own null guard, so either one can be present without
                    ' the other.
                    Case "SipFax"
                        ' SipFax宛先以外を削除
                        pg2.SendConfiguration.AddressInfo.SipFaxMode = pg.SendConfiguration.AddressInfo.SipFaxMode
                        If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.NetworkFaxMode Is Nothing Then
                            pg2.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy()
                        End If
                        If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.FaxCommonMode Is Nothing Then
                            pg2.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                        End If
                    ' An IP address fax uses the same pair of guarded restores as SIP fax:
                    ' NetworkFaxMode and FaxCommonMode are each copied only when pg has them.
                    Case "IPAddressFax"
                        ' IPAddressFax宛先以外を削除
                        pg2.SendConfiguration.AddressInfo.IPAddressFaxMode = pg.SendConfiguration.AddressInfo.IPAddressFaxMode
                        If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.NetworkFaxMode Is Nothing Then
                            pg2.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy()
                        End If
                        If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.FaxCommonMode Is Nothing Then
                            pg2.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                        End If

                    ' Abbr restores only the abbreviated-number reference and no fax sub-settings.
                    ' FaxSendMode can still come back below if communication settings are enabled.
                    Case "Abbr"
                        ' 短縮宛先以外を削除
                        pg2.SendConfiguration.AddressInfo.AbbrNo = pg.SendConfiguration.AddressInfo.AbbrNo

                    ' GroupAbbr restores only the group abbreviated-number reference. Like Abbr,
                    ' it can still receive FaxSendMode below when communication is enabled.
                    Case "GroupAbbr"
                        ' グループ短縮以外を削除
                        pg2.SendConfiguration.AddressInfo.GroupAbbrNo = pg.SendConfiguration.AddressInfo.GroupAbbrNo

                    ' "None" leaves every destination mode cleared. It is still listed below as a
                    ' mode that receives FaxSendMode when communication is enabled.
                    Case "None"
                        ' 何もしない
                End Select

                ' 通信設定が有効なら、通信設定を残す
                If pg2.IsEnableCommunicationSetting Then
                    ' Notification settings are kept only when communication settings are enabled.
                    ' Otherwise the Nothing set earlier stays in place.
                    pg2.SendConfiguration.NotificationMode = pg.SendConfiguration.NotificationMode.Copy()

                    ' FaxSendMode is restored for Fax, Ifax, SipFax, None, IPAddressFax, Abbr and
                    ' GroupAbbr. For Email, Smb, Box, Ftp and WebDav it stays Nothing from the
                    ' clearing at the top.
                    Select Case pg2.SendConfiguration.AddressInfo.SendMode
                        Case "Fax"
                            pg2.FaxConfiguration.FaxSendMode = pg.FaxConfiguration.FaxSendMode.Copy()
                        Case "Ifax"
                            pg2.FaxConfiguration.FaxSendMode = pg.FaxConfiguration.FaxSendMode.Copy()
                        Case "SipFax"
                            pg2.FaxConfiguration.FaxSendMode = pg.FaxConfiguration.FaxSendMode.Copy()
                        Case "None"
                            pg2.FaxConfiguration.FaxSendMode = pg.FaxConfiguration.FaxSendMode.Copy()
                        Case "IPAddressFax"
                            pg2.FaxConfiguration.FaxSendMode = pg.FaxConfiguration.FaxSendMode.Copy()
                        Case "Abbr"
                            pg2.FaxConfiguration.FaxSendMode = pg.FaxConfiguration.FaxSendMode.Copy()
                        Case "GroupAbbr"
                            pg2.FaxConfiguration.FaxSendMode = pg.FaxConfiguration.FaxSendMode.Copy()
                    End Select
                End If

                ' InOutSide の Enable が空白の場合は要素を削除する
                If Not pg2.FaxConfiguration Is Nothing AndAlso Not pg2.FaxConfiguration.FaxCommonMode Is Nothing AndAlso Not pg2.FaxConfiguration.FaxCommonMode.InOutSide Is Nothing Then
                    ' String.Empty.Equals is True only for an actual empty string. An Enable of ""
                    ' removes InOutSide, but an Enable of Nothing is not equal to String.Empty, so
                    ' InOutSide is kept in that case.
                    If String.Empty.Equals(pg2.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                        pg2.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                    End If
                End If

                'ＵＩには不要な要素を削除
                With pg2.SendConfiguration.AddressInfo
                    .PhotoData = Nothing                    '写真データ
                    .PhotoSize = Nothing                    '写真サイズ
                    'AddressInfo にアイコンの属性が追加される
                    .IconID = Nothing
                    .ImageType = Nothing
                End With

                ' SendGroup is always set to "Send" here, whatever SendMode is.
                pg2.SendConfiguration.SendGroup = "Send"

                ' The three branches are checked in order. With neither flag set, print, scan and
                ' job-common settings all go. With communication only, print and scan go and
                ' job-common is trimmed. Whenever scan is enabled, the detailed scan and stamp
                ' pruning below runs, whatever the communication flag is.
                If pg2.IsEnableScanSetting = False And pg2.IsEnableCommunicationSetting = False Then
                    pg2.PrintConfiguration = Nothing
                    pg2.ScanConfiguration = Nothing
                    pg2.JobCommonConfiguration = Nothing
                ElseIf pg2.IsEnableCommunicationSetting = True And pg2.IsEnableScanSetting = False Then
                    pg2.PrintConfiguration = Nothing
                    pg2.ScanConfiguration = Nothing
                    ' In the communication-only branch, JobCommonConfiguration is kept but
                    ' stripped down to the JobInfo parts not listed here. After serialization, the
                    ' JobInfo element is replaced again with one holding only JobName.
                    pg2.JobCommonConfiguration.ColorInfo = Nothing
                    pg2.JobCommonConfiguration.ImageAdjust = Nothing
                    pg2.JobCommonConfiguration.JobInfo.BoxAttribute = Nothing
                    pg2.JobCommonConfiguration.JobInfo.BoxID = Nothing
                    pg2.JobCommonConfiguration.JobInfo.BoxJobIDList = Nothing
                    pg2.JobCommonConfiguration.JobInfo.JobType = Nothing
                    pg2.JobCommonConfiguration.JobInfo.LockJobInfo = Nothing
                    pg2.JobCommonConfiguration.JobInfo.Password = Nothing
                    pg2.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                    pg2.JobCommonConfiguration.JobInfo.TrackInfo = Nothing
                ElseIf pg2.IsEnableScanSetting = True Then

                    Dim oSize As COriginalSize = pg2.ScanConfiguration.OriginalSize
                    ' With automatic size detection, size code, feed direction and dimensions are
                    ' all dropped. Later, an empty SizeCode tag is also removed from the XML when
                    ' IsAutoInfo is set.
                    If oSize.IsAutoInfo Then
                        oSize.SizeCode = Nothing
                        oSize.FeedDirection = Nothing
                        oSize.Dimension = Nothing
                    Else
                        ' In VB a Nothing string compares as "", so a Nothing SizeCode counts as
                        ' not "Custom" and loses its Dimension. Only "Custom" keeps Dimension, and
                        ' then FeedDirection is dropped instead.
                        If oSize.SizeCode <> "Custom" Then
                            oSize.Dimension = Nothing
                        Else
                            oSize.FeedDirection = Nothing
                            Dim xSize As Double
                            ' Rewrites the custom width from the user's culture into en-US digits.
                            ' For example, under a culture that uses a comma as the decimal
                            ' separator, "210,5" parses to 210.5 and is stored as "210.5". Empty
                            ' or non-numeric text is left unchanged.
                            If Not String.IsNullOrEmpty(oSize.Dimension.X) Then
                                If IsNumeric(oSize.Dimension.X) Then
                                    xSize = System.Convert.ToDouble(oSize.Dimension.X, System.Globalization.CultureInfo.CurrentCulture)
                                    oSize.Dimension.X = System.Convert.ToString(xSize, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            End If

                            Dim ySize As Double
                            If Not String.IsNullOrEmpty(oSize.Dimension.Y) Then
                                If IsNumeric(oSize.Dimension.Y) Then
                                    ySize = System.Convert.ToDouble(oSize.Dimension.Y, System.Globalization.CultureInfo.CurrentCulture)
                                    oSize.Dimension.Y = System.Convert.ToString(ySize, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            End If
                        End If
                    End If

                    ' PDF書き込み が「有効」の場合は要素を残す
                    If (CanWritePdf AndAlso pg2.ScanConfiguration.FileFormat = "Pdf") OrElse pg2.ScanConfiguration.FileFormat = "CompactPdf" Then
                        With pg2.ScanConfiguration.SignatureSetting
                            'デジタル署名 が「有効」でない場合
                            If .IsSignature = False Then
                                ' When signing is off, only EncryptionLevel is dropped; the rest
                                ' of SignatureSetting stays.
                                .EncryptionLevel = Nothing
                            End If
                        End With
                    Else
                        pg2.ScanConfiguration.SignatureSetting = Nothing
                    End If

                    ' For searchable PDF, disabling clears the OCR-related children and writes the
                    ' literal "Off" into Enable, rather than removing the element.
                    With pg2.ScanConfiguration.SearchablePdf
                        'テキスト検索 が「無効」である場合
                        If .IsEnable = False Then
                            .SelectLanguage = Nothing
                            .DirectionCorrectionSetting = Nothing
                            .SearchablePdfAutoFileName = Nothing
                            .Enable = "Off"
                        End If
                    End With

                    'ファイル形式 が「Microsoft Office(OfficeOpenXml)」または「Word文書(Docx)」または「Excel文書(Xlsx)」なら
                    If pg2.ScanConfiguration.FileFormat = "OfficeOpenXml" OrElse pg2.ScanConfiguration.FileFormat = "Docx" OrElse pg2.ScanConfiguration.FileFormat = "Xlsx" Then
                        'Office(Open XML) のテキスト検索 が「無効」なら
                        If pg2.ScanConfiguration.OfficeOpenXml.IsOcrEnable = False Then
                            '関連する要素を削除する
                            pg2.ScanConfiguration.OfficeOpenXml.SelectLanguage = Nothing
                            ' With OCR off, OutputType is set to "ImageOnly" rather than removed,
                            ' while language and direction correction are cleared. Any format
                            ' other than OfficeOpenXml, Docx or Xlsx drops the whole OfficeOpenXml
                            ' block.
                            pg2.ScanConfiguration.OfficeOpenXml.OutputType = "ImageOnly"
                            pg2.ScanConfiguration.OfficeOpenXml.DirectionCorrectionSetting = Nothing
                        End If
                    Else
                        pg2.ScanConfiguration.OfficeOpenXml = Nothing
                    End If

                    With pg2.ScanConfiguration.OriginalErase
                        '原稿消し が「枠消し」である場合　使用した要素を数値に変換する
                        If Not String.IsNullOrEmpty(.Center) AndAlso IsNumeric(.Center) Then
                            ' Each erase margin (center, top, bottom, left, right) is
                            ' independently converted from the current culture to en-US form. For
                            ' example, "5,0" becomes 5 and is written back as "5". Empty or
                            ' non-numeric margins are left as they are.
                            Dim centerMargin As Double = System.Convert.ToDouble(.Center, System.Globalization.CultureInfo.CurrentCulture)
                            .Center = System.Convert.ToString(centerMargin, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        End If
                        If Not String.IsNullOrEmpty(.Top) AndAlso IsNumeric(.Top) Then
                            Dim topMargin As Double = System.Convert.ToDouble(.Top, System.Globalization.CultureInfo.CurrentCulture)
                            .Top = System.Convert.ToString(topMargin, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        End If
                        If Not String.IsNullOrEmpty(.Bottom) AndAlso IsNumeric(.Bottom) Then
                            Dim bottomMargin As Double = System.Convert.ToDouble(.Bottom, System.Globalization.CultureInfo.CurrentCulture)
                            .Bottom = System.Convert.ToString(bottomMargin, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        End If
                        If Not String.IsNullOrEmpty(.Left) AndAlso IsNumeric(.Left) Then
                            Dim leftMargin As Double = System.Convert.ToDouble(.Left, System.Globalization.CultureInfo.CurrentCulture)
                            .Left = System.Convert.ToString(leftMargin, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        End If
                        If Not String.IsNullOrEmpty(.Right) AndAlso IsNumeric(.Right) Then
                            Dim rightMargin As Double = System.Convert.ToDouble(.Right, System.Globalization.CultureInfo.CurrentCulture)
                            .Right = System.Convert.ToString(rightMargin, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        End If
                    End With

                    With pg2.ScanConfiguration.Bind
                        '使用できる綴じマージン範囲がある場合　使用した要素を数値に変換する
                        If Not String.IsNullOrEmpty(.Value) AndAlso IsNumeric(.Value) Then
                            ' The binding margin uses the same culture conversion, applied only
                            ' when Value is non-empty and numeric.
                            Dim bindMargin As Double = System.Convert.ToDouble(.Value, System.Globalization.CultureInfo.CurrentCulture)
                            .Value = System.Convert.ToString(bindMargin, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        End If
                    End With

                    'ページユニット が空の場合は要素を削除する
                    If pg2.ScanConfiguration.PageUnit Is Nothing OrElse pg2.ScanConfiguration.PageUnit.Length = 0 Then
                        ' An empty PageUnit string is turned into Nothing. The Else branch does
                        ' nothing.
                        pg2.ScanConfiguration.PageUnit = Nothing
                    Else
                    End If

                    With pg2.PrintConfiguration.TextPrintInfo
                        '日付印字の 有効・無効 が「無効」である場合　使用しない要素を削除し、Enableに無効を設定する
                        If .DateStamp.IsEnable = False Then
                            With .DateStamp
                                ' The disabled date stamp writes the literal "false" into Enable,
                                ' while HeaderFooterStamp below writes "Off". Each element keeps
                                ' the literal shown, so keep them as they are when editing.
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
                            ' An enabled date stamp still loses CharacterSize; its other settings
                            ' are kept.
                            .DateStamp.CharacterSize = Nothing

                            With .DateStamp.PositionAdjust
                                ' For each position-adjust axis, disabled clears Direction and
                                ' Value. Enabled normalizes a numeric Value to en-US form, for
                                ' example "1,5" becomes "1.5" under a comma-decimal culture.
                                If .Horizontal.IsEnable = False Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                ElseIf Not String.IsNullOrEmpty(.Horizontal.Value) AndAlso IsNumeric(.Horizontal.Value) Then
                                    Dim horizontalValue As Double = System.Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.CurrentCulture)
                                    .Horizontal.Value = System.Convert.ToString(horizontalValue, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                End If

                                ' The vertical axis gets the same rule as the horizontal one:
                                ' cleared when disabled, culture-normalized when enabled and
                                ' numeric.
                                If .Vertical.IsEnable = False Then
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                ElseIf Not String.IsNullOrEmpty(.Vertical.Value) AndAlso IsNumeric(.Vertical.Value) Then
                                    Dim verticalValue As Double = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.CurrentCulture)
                                    .Vertical.Value = System.Convert.ToString(verticalValue, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            End With
                        End If

                        'ヘッダー・フッター印字の 有効・無効 が「無効」の場合　使用しない要素を削除し、Enableに無効を設定する
                        If .HeaderFooterStamp.IsEnable = False Then
                            With .HeaderFooterStamp
                                ' A disabled header/footer stamp clears all listed children,
                                ' including HeaderFooterID, and sets Enable to "Off".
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
                            ' An enabled header/footer stamp clears the same children as the
                            ' disabled case except HeaderFooterID and Enable. Those two are the
                            ' only values of this element that reach the UI.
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

                        'ページ印字の 有効・無効 が「無効」の場合　使用しない要素を削除し、Enableに無効を設定する
                        If .PageStamp.IsEnable = False Then
                            With .PageStamp
                                ' A disabled page stamp clears position, type, start and insertion
                                ' settings and sets Enable to "false".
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
                                ' The page stamp position adjustment follows the same per-axis
                                ' rule as the date stamp: cleared when disabled,
                                ' culture-normalized when enabled and numeric.
                                If .Horizontal.IsEnable = False Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                ElseIf Not String.IsNullOrEmpty(.Horizontal.Value) AndAlso IsNumeric(.Horizontal.Value) Then
                                    Dim horizontalValue As Double = System.Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.CurrentCulture)
                                    .Horizontal.Value = System.Convert.ToString(horizontalValue, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))

                                End If
                                If .Vertical.IsEnable = False Then
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                ElseIf Not String.IsNullOrEmpty(.Vertical.Value) AndAlso IsNumeric(.Vertical.Value) Then
                                    Dim verticalValue As Double = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.CurrentCulture)
                                    .Vertical.Value = System.Convert.ToString(verticalValue, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            End With
                        End If

                        'スタンプ印字の 有効・無効 が「無効」の場合　使用しない要素を削除し、Enableに無効を設定する
                        If .Stamp.IsEnable = False Then
                            ' A disabled stamp clears every listed child and sets Enable to
                            ' "false".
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
                                ' The stamp position adjustment uses the same per-axis
                                ' clear-or-normalize rule as the other stamps.
                                If .Horizontal.IsEnable = False Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                ElseIf Not String.IsNullOrEmpty(.Horizontal.Value) AndAlso IsNumeric(.Horizontal.Value) Then
                                    Dim horizontalValue As Double = System.Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.CurrentCulture)
                                    .Horizontal.Value = System.Convert.ToString(horizontalValue, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                End If
                                If .Vertical.IsEnable = False Then
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                ElseIf Not String.IsNullOrEmpty(.Vertical.Value) AndAlso IsNumeric(.Vertical.Value) Then
                                    Dim verticalValue As Double = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.CurrentCulture)
                                    .Vertical.Value = System.Convert.ToString(verticalValue, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            End With

                            'スタンプタイプの選択がある場合
                            If .Stamp.TypeSelect = "FixedStamp" Then
                                .Stamp.DownloadFileID = Nothing
                            Else
                                .Stamp.Type = Nothing
                            End If
                        End If
                    End With

                End If

                ' Serializes the pruned pg2 under the caller's MessageNamespace. All string edits
                ' after this work on that serialized text.
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(pg2, GetType(CProgramKey), MessageNamespace)
                'Deserialize->Serializeの過程で空の要素が作成されてしまう場合を処理する
                xml = xml.Replace("<FaxConfiguration />", "")       'FaxConfiguration
                ' The empty AttachmentFileSetting element is removed by the same exact-text
                ' replacement.
                xml = xml.Replace("<AttachmentFileSetting />", "")       'AttachmentFileSetting

                ' When neither scan nor communication settings are enabled, this whole block of
                ' tag edits is skipped.
                If pg2.IsEnableScanSetting OrElse pg2.IsEnableCommunicationSetting Then
                    ' 通信設定が有効なら、通信設定を残す
                    If pg2.IsEnableCommunicationSetting Then
                        ' 通信設定が無効にされるまで使用される
                        xml = replaceTag(xml, "JobInfo", "<JobInfo><JobName>" & ToSafeHtml(pg.JobCommonConfiguration.JobInfo.JobName) & "</JobName></JobInfo>")
                    Else
                        ' With scan enabled but communication disabled, the JobInfo element is
                        ' passed to delTag.
                        xml = delTag(xml, "JobInfo")
                    End If

                    If pg2.IsEnableScanSetting Then
                        ' When scan is enabled, the image-adjustment elements from Brightness
                        ' through Balance, and Thick, are each passed to delTag.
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

                        ' Removes the empty NegPosReverse element by exact text match.
                        xml = xml.Replace("<NegPosReverse />", "")

                        ' Removes the empty NoImageAreaErase element by exact text match.
                        xml = xml.Replace("<NoImageAreaErase />", "")

                        ' The empty SizeCode tag is removed only in auto-size mode, matching the
                        ' object-level clearing done earlier. An empty FeedDirection is removed in
                        ' every case.
                        If pg2.ScanConfiguration.OriginalSize.IsAutoInfo Then
                            xml = xml.Replace("<SizeCode />", "")
                        End If
                        xml = xml.Replace("<FeedDirection />", "")

                        ' EncipherPdfSetting and Smime are passed to delTag whenever scan settings
                        ' are enabled.
                        xml = delTag(xml, "EncipherPdfSetting")

                        xml = delTag(xml, "Smime")
                    Else
                        ' When only communication settings are enabled, the ScanConfiguration tag
                        ' name is passed to delTag.
                        xml = delTag(xml, "ScanConfiguration")
                    End If

                    If pg2.IsEnableCommunicationSetting Then
                    End If
                End If

                ' Removes the empty CertificationData element regardless of the enable flags.
                xml = xml.Replace("<CertificationData />", "")

                ' IndexOf returns -1 when the text is absent, so this runs only when an empty
                ' CertSize element appears in the text. In that case the whole SmimeSetting
                ' element is passed to delTag.
                If xml.IndexOf("<CertSize />") > 0 Then
                    'タグを削除する
                    xml = delTag(xml, "SmimeSetting")
                End If

                ' The empty NumberOfOriginal element is removed in every case, after all the other
                ' edits.
                xml = xml.Replace("<NumberOfOriginal />", "")

                Return xml
            Catch ex As Exception
                ' Any exception thrown while pruning, converting or serializing ends here, and an
                ' empty string is returned.
                Return ""
            Finally

            End Try

        End Function
#End Region

    End Class

End Namespace
