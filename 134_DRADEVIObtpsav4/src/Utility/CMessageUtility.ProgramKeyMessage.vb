' Builds the XML message text for a program key. All the work is done on a copy of the key, and
' the caller's object serves as the source of original values. The copy is trimmed in a fixed
' order: every send and fax mode node is cleared, then only the nodes for the selected send mode
' are restored from the original. After that, the print, scan and job sections are pruned by the
' scan and communication flags, and decimal strings are rewritten in en-US form. Only then is the
' copy serialized, and the XML text is edited by tag name and by exact empty-element strings; any
' exception yields an empty string.
Imports System.Globalization
Imports System.Xml.Serialization


Imports System.Runtime.Serialization.Formatters.Binary

Imports DRADEVIO.BtDataConv.v4

Imports DRADEVIO.Common.Utility
Imports DRADEVIO.bt.psa.v4.Utility.LocalizeData

Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' MessageNamespace is passed straight to the serializer. CanWritePdf only matters when the
        ''' scan file format is "Pdf": with it False a Pdf scan loses its signature setting, while
        ''' "CompactPdf" keeps it either way.
        ''' </summary>
        Public Shared Function GetProgramKeyMessage(pg As Device.Address.CProgramKey, ByVal MessageNamespace As String, ByVal CanWritePdf As Boolean) As String


            Dim result As String '返却するメッセージ
            ' Every edit below goes to TempPG, and pg is read later to restore what the selected
            ' mode needs. For that reason the nodes cleared next must still be readable on pg when
            ' the Select Case and the communication branch run.
            Dim TempPG As Device.Address.CProgramKey = pg.Copy '内部で値を書き換えるため...

            Try

                '設定を送信する際、不要なノードは除外する
                TempPG.SendConfiguration.AddressInfo.AbbrNo = Nothing
                TempPG.SendConfiguration.AddressInfo.BoxMode = Nothing
                TempPG.SendConfiguration.AddressInfo.EmailMode = Nothing
                TempPG.SendConfiguration.AddressInfo.FaxMode = Nothing
                TempPG.SendConfiguration.AddressInfo.FtpServerMode = Nothing
                TempPG.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
                TempPG.SendConfiguration.AddressInfo.IfaxMode = Nothing
                TempPG.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
                TempPG.SendConfiguration.AddressInfo.SipFaxMode = Nothing
                TempPG.SendConfiguration.AddressInfo.SmbMode = Nothing
                TempPG.SendConfiguration.AddressInfo.SmimeData = Nothing
                TempPG.SendConfiguration.AddressInfo.WebDavMode = Nothing
                TempPG.SendConfiguration.AddressInfo.IPFaxT38 = Nothing
                ' NotificationMode comes back only in the communication-mode branch below, and
                ' FaxSendMode only there and only for fax-type send modes.
                TempPG.SendConfiguration.NotificationMode = Nothing
                ' These fax nodes come back only through the Ifax, Fax, SipFax and IPAddressFax
                ' cases and the communication branch; for any other send mode they stay Nothing.
                TempPG.FaxConfiguration.FaxCommonMode = Nothing
                TempPG.FaxConfiguration.FaxSendMode = Nothing
                TempPG.FaxConfiguration.IfaxMode = Nothing
                TempPG.FaxConfiguration.NetworkFaxMode = Nothing
                ' Finishing, PrintCommon, Numbering, Overlay, TintBlockWatermark and Watermark are
                ' dropped for every send mode and never restored. The DateStamp,
                ' HeaderFooterStamp, PageStamp and Stamp nodes are kept and pruned further down.
                TempPG.PrintConfiguration.Finishing = Nothing
                TempPG.PrintConfiguration.PrintCommon = Nothing
                TempPG.PrintConfiguration.TextPrintInfo.Numbering = Nothing
                TempPG.PrintConfiguration.TextPrintInfo.Overlay = Nothing
                TempPG.PrintConfiguration.TextPrintInfo.TintBlockWatermark = Nothing
                TempPG.PrintConfiguration.TextPrintInfo.Watermark = Nothing
                ' The photo fields are cleared again after the mode-specific restore, at which
                ' point IconID and ImageType are cleared too.
                TempPG.SendConfiguration.AddressInfo.PhotoData = Nothing
                TempPG.SendConfiguration.AddressInfo.PhotoEditFlag = Nothing
                TempPG.SendConfiguration.AddressInfo.PhotoSize = Nothing

                '送信機能ごとにデータを削る
                Select Case TempPG.SendConfiguration.AddressInfo.SendMode
                    ' Only the address mode object that matches SendMode is put back from pg. A
                    ' SendMode not listed here, such as "None", restores nothing, so every address
                    ' mode node stays Nothing. Matching is exact and case-sensitive.
                    Case "Email"
                        TempPG.SendConfiguration.AddressInfo.EmailMode = pg.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        TempPG.SendConfiguration.AddressInfo.SmbMode = pg.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        TempPG.SendConfiguration.AddressInfo.BoxMode = pg.SendConfiguration.AddressInfo.BoxMode
                    Case "Ifax"
                        TempPG.SendConfiguration.AddressInfo.IfaxMode = pg.SendConfiguration.AddressInfo.IfaxMode
                        ' For Ifax, the fax-side IfaxMode is copied only when the source has both
                        ' FaxConfiguration and IfaxMode. Its Capability flag is then forced True
                        ' regardless of the value held on pg.
                        If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.IfaxMode Is Nothing Then
                            TempPG.FaxConfiguration.IfaxMode = pg.FaxConfiguration.IfaxMode.Copy
                            If Not TempPG.FaxConfiguration.IfaxMode.Capability Is Nothing Then
                                TempPG.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                            End If
                            ' In this case FaxCommonMode is copied only when IfaxMode exists on
                            ' the source; the Fax case below copies it without any such check.
                            TempPG.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                        End If
                    Case "Fax"
                        TempPG.SendConfiguration.AddressInfo.FaxMode = pg.SendConfiguration.AddressInfo.FaxMode
                        TempPG.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                    Case "Ftp"
                        TempPG.SendConfiguration.AddressInfo.FtpServerMode = pg.SendConfiguration.AddressInfo.FtpServerMode
                    Case "WebDav"
                        TempPG.SendConfiguration.AddressInfo.WebDavMode = pg.SendConfiguration.AddressInfo.WebDavMode
                    Case "SipFax"
                        TempPG.SendConfiguration.AddressInfo.SipFaxMode = pg.SendConfiguration.AddressInfo.SipFaxMode
                        ' SipFax and IPAddressFax share one shape. NetworkFaxMode and
                        ' FaxCommonMode are each copied only when present on the source, so a
                        ' missing NetworkFaxMode does not stop FaxCommonMode from being copied.
                        If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.NetworkFaxMode Is Nothing Then
                            TempPG.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy
                        End If
                        If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.FaxCommonMode Is Nothing Then
                            TempPG.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy
                        End If
                    Case "IPAddressFax"
                        TempPG.SendConfiguration.AddressInfo.IPAddressFaxMode = pg.SendConfiguration.AddressInfo.IPAddressFaxMode
                        If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.NetworkFaxMode Is Nothing Then
                            TempPG.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy
                        End If
                        If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.FaxCommonMode Is Nothing Then
                            TempPG.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                        End If
                    Case "IPFaxT38"
                        ' Only one of the two method nodes survives. For example,
                        ' TransmissionMethod "DirectMethod" drops SipServerMethod; any other
                        ' value, including an empty string, drops DirectMethod.
                        TempPG.SendConfiguration.AddressInfo.IPFaxT38 = pg.SendConfiguration.AddressInfo.IPFaxT38.Copy
                        If TempPG.SendConfiguration.AddressInfo.IPFaxT38.TransmissionMethod.Equals("DirectMethod") Then
                            TempPG.SendConfiguration.AddressInfo.IPFaxT38.SipServerMethod = Nothing
                        Else
                            TempPG.SendConfiguration.AddressInfo.IPFaxT38.DirectMethod = Nothing
                        End If
                    Case "Abbr"
                        TempPG.SendConfiguration.AddressInfo.AbbrNo = pg.SendConfiguration.AddressInfo.AbbrNo
                    Case "GroupAbbr"
                        TempPG.SendConfiguration.AddressInfo.GroupAbbrNo = pg.SendConfiguration.AddressInfo.GroupAbbrNo
                End Select

                '通信モードの場合、通知設定のデータを保存する
                If TempPG.IsEnableCommunicationSetting Then
                    ' With communication enabled, the notification settings are restored whatever
                    ' the send mode. Without it, NotificationMode stays Nothing.
                    TempPG.SendConfiguration.NotificationMode = pg.SendConfiguration.NotificationMode.Copy

                    '通信モードの場合、ファクスの送信設定のみ保存する
                    Select Case TempPG.SendConfiguration.AddressInfo.SendMode
                        ' FaxSendMode returns for the fax-type modes and for "None" and the
                        ' abbreviated-number modes. Email, Smb, Box, Ftp, WebDav and IPFaxT38
                        ' never get it back, even in communication mode.
                        Case "Fax", "Ifax", "SipFax", "None", "IPAddressFax", "Abbr", "GroupAbbr"
                            TempPG.FaxConfiguration.FaxSendMode = pg.FaxConfiguration.FaxSendMode.Copy
                    End Select
                End If

                ' InOutSide is dropped only when Enable is exactly the empty string. An Enable of
                ' Nothing fails String.Empty.Equals, so the node is kept in that case.
                If Not TempPG.FaxConfiguration Is Nothing AndAlso _
                   Not TempPG.FaxConfiguration.FaxCommonMode Is Nothing AndAlso _
                   Not TempPG.FaxConfiguration.FaxCommonMode.InOutSide Is Nothing AndAlso _
                   String.Empty.Equals(TempPG.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                    TempPG.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                End If

                '送信設定から削った後に作成されてしまうデータを除外
                With TempPG.SendConfiguration.AddressInfo
                    .PhotoData = Nothing
                    .PhotoSize = Nothing
                    .IconID = Nothing
                    .ImageType = Nothing
                End With

                ' SendGroup is set to "Send" in every message, whatever value pg carried.
                TempPG.SendConfiguration.SendGroup = "Send"

                ' There are three branches. With both flags off, print, scan and job sections all
                ' go. With communication only, print and scan go and the job section is thinned.
                ' With scan on, communication on or off, the scan and print sections are pruned
                ' setting by setting.
                If TempPG.IsEnableScanSetting = False And TempPG.IsEnableCommunicationSetting = False Then
                    '両方オフの場合
                    TempPG.PrintConfiguration = Nothing
                    TempPG.ScanConfiguration = Nothing
                    TempPG.JobCommonConfiguration = Nothing
                ElseIf TempPG.IsEnableCommunicationSetting = True And TempPG.IsEnableScanSetting = False Then
                    '通信モードの場合（印刷・スキャン設定不要）
                    TempPG.PrintConfiguration = Nothing
                    TempPG.ScanConfiguration = Nothing
                    ' In communication-only mode the job section is kept but emptied of colour,
                    ' image adjustment and most JobInfo fields. The JobInfo element itself is
                    ' later replaced in the XML text by one holding only JobName taken from pg.
                    TempPG.JobCommonConfiguration.ColorInfo = Nothing
                    TempPG.JobCommonConfiguration.ImageAdjust = Nothing
                    TempPG.JobCommonConfiguration.JobInfo.BoxAttribute = Nothing
                    TempPG.JobCommonConfiguration.JobInfo.BoxID = Nothing
                    TempPG.JobCommonConfiguration.JobInfo.BoxJobIDList = Nothing
                    TempPG.JobCommonConfiguration.JobInfo.JobType = Nothing
                    TempPG.JobCommonConfiguration.JobInfo.LockJobInfo = Nothing
                    TempPG.JobCommonConfiguration.JobInfo.Password = Nothing
                    TempPG.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                    TempPG.JobCommonConfiguration.JobInfo.TrackInfo = Nothing

                ElseIf TempPG.IsEnableScanSetting = True Then
                    '原稿サイズが自動の場合、サイズ情報をNullにする
                    'Issue No34123 Force setting null for Manual config
                    With TempPG.ScanConfiguration.OriginalSize
                        ' There are three cases. Auto size drops SizeCode, FeedDirection and
                        ' Dimension. A fixed size such as "A4" keeps SizeCode and FeedDirection
                        ' but drops Dimension. "Custom" drops FeedDirection and keeps Dimension
                        ' with its X and Y normalised.
                        If (.IsAutoInfo) Then
                            .SizeCode = Nothing
                            .FeedDirection = Nothing
                            .Dimension = Nothing
                        Else
                            '排紙方向をNullにする
                            ''Issue No34123 Force setting null for Manual config
                            If (.SizeCode <> "Custom") Then
                                .Dimension = Nothing
                            Else
                                .FeedDirection = Nothing
                                If Not String.IsNullOrEmpty(.Dimension.X) AndAlso IsNumeric(.Dimension.X) Then
                                    ' The value is parsed in the current culture and written back
                                    ' in en-US form. For example, under a culture with a comma
                                    ' decimal, "210,5" becomes 210.5 and then "210.5"; "210.50"
                                    ' comes out as "210.5". Empty or non-numeric strings are left
                                    ' untouched.
                                    Dim tmp = Convert.ToDouble(.Dimension.X, CultureInfo.CurrentCulture)
                                    .Dimension.X = Convert.ToString(tmp, CultureInfo.GetCultureInfo("en-Us"))
                                End If
                                If Not String.IsNullOrEmpty(.Dimension.Y) AndAlso IsNumeric(.Dimension.Y) Then
                                    Dim tmp = Convert.ToDouble(.Dimension.Y, CultureInfo.CurrentCulture)
                                    .Dimension.Y = Convert.ToString(tmp, CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            End If
                        End If
                    End With

                    '暗号化されていないPDFの場合は電子署名情報を消す
                    If (CanWritePdf AndAlso TempPG.ScanConfiguration.FileFormat = "Pdf") OrElse _
                        TempPG.ScanConfiguration.FileFormat = "CompactPdf" Then
                        With TempPG.ScanConfiguration.SignatureSetting
                            If Not .IsSignature Then
                                .EncryptionLevel = Nothing
                            End If
                        End With
                    Else
                        TempPG.ScanConfiguration.SignatureSetting = Nothing
                    End If

                    'OpenXML/Docx以外の場合、OfficeOpenXMLはNullとする
                    '無効な設定の項目は消してしまう。
                    With TempPG.ScanConfiguration.SearchablePdf
                        ' This runs for every file format. A disabled searchable-PDF setting loses
                        ' its language, direction correction and auto file name, and Enable is
                        ' forced to "Off".
                        If Not .IsEnable Then
                            .SelectLanguage = Nothing
                            .DirectionCorrectionSetting = Nothing
                            .SearchablePdfAutoFileName = Nothing
                            .Enable = "Off"
                        End If
                    End With
                    ' OfficeOpenXml survives only for the OfficeOpenXml, Docx and Xlsx formats.
                    ' With OCR off, its language and direction correction are removed and
                    ' OutputType is forced to "ImageOnly".
                    If TempPG.ScanConfiguration.FileFormat = "OfficeOpenXml" _
                        OrElse TempPG.ScanConfiguration.FileFormat = "Docx" _
                        OrElse TempPG.ScanConfiguration.FileFormat = "Xlsx" Then
                        ' 有効でない場合はリセネする
                        If Not TempPG.ScanConfiguration.OfficeOpenXml.IsOcrEnable Then
                            TempPG.ScanConfiguration.OfficeOpenXml.SelectLanguage = Nothing
                            TempPG.ScanConfiguration.OfficeOpenXml.OutputType = "ImageOnly"
                            TempPG.ScanConfiguration.OfficeOpenXml.DirectionCorrectionSetting = Nothing
                        End If
                    Else
                        TempPG.ScanConfiguration.OfficeOpenXml = Nothing
                    End If

                    '原稿消去 値の小数点以下の有効桁数は小数点第一位とする。
                    With TempPG.ScanConfiguration.OriginalErase
                        ' Each erase margin is converted on its own with the same parse-then-en-US
                        ' rewrite. An empty or non-numeric margin keeps its text.
                        If Not String.IsNullOrEmpty(.Center) AndAlso IsNumeric(.Center) Then
                            Dim tmp = Convert.ToDouble(.Center, CultureInfo.CurrentCulture)
                            .Center = Convert.ToString(tmp, CultureInfo.GetCultureInfo("en-Us"))
                        End If

                        If Not String.IsNullOrEmpty(.Top) AndAlso IsNumeric(.Top) Then
                            Dim tmp = Convert.ToDouble(.Top, CultureInfo.CurrentCulture)
                            .Top = Convert.ToString(tmp, CultureInfo.GetCultureInfo("en-Us"))
                        End If

                        If Not String.IsNullOrEmpty(.Bottom) AndAlso IsNumeric(.Bottom) Then
                            Dim tmp = Convert.ToDouble(.Bottom, CultureInfo.CurrentCulture)
                            .Bottom = Convert.ToString(tmp, CultureInfo.GetCultureInfo("en-Us"))
                        End If

                        If Not String.IsNullOrEmpty(.Left) AndAlso IsNumeric(.Left) Then
                            Dim tmp = Convert.ToDouble(.Left, CultureInfo.CurrentCulture)
                            .Left = Convert.ToString(tmp, CultureInfo.GetCultureInfo("en-Us"))
                        End If

                        If Not String.IsNullOrEmpty(.Right) AndAlso IsNumeric(.Right) Then
                            Dim tmp = Convert.ToDouble(.Right, CultureInfo.CurrentCulture)
                            .Right = Convert.ToString(tmp, CultureInfo.GetCultureInfo("en-Us"))
                        End If
                    End With

                    '間隔の値の小数点以下の有効桁数は小数点第一位とする。
                    With TempPG.ScanConfiguration.Bind
                        ' The bind value follows the same rewrite, so "12,5" under a comma-decimal
                        ' culture becomes "12.5".
                        If Not String.IsNullOrEmpty(.Value) AndAlso IsNumeric(.Value) Then
                            Dim tmp = Convert.ToDouble(.Value, CultureInfo.CurrentCulture)
                            .Value = Convert.ToString(tmp, CultureInfo.GetCultureInfo("en-Us"))
                        End If
                    End With

                    ' issue No.35077 remove PageUnit when value not exist
                    If TempPG.ScanConfiguration.PageUnit Is Nothing OrElse TempPG.ScanConfiguration.PageUnit.Length = 0 Then
                        ' This turns an empty string into Nothing, so that an empty string and a
                        ' missing value are handled the same way.
                        TempPG.ScanConfiguration.PageUnit = Nothing
                    End If

                    ' PrintConfiguration is only reached here on the scan-enabled branch, so the
                    ' stamp pruning below never runs in communication-only mode.
                    With TempPG.PrintConfiguration.TextPrintInfo
                        '日付スタンプ機能が無効なら、他の要素を削除する
                        If Not .DateStamp.IsEnable Then
                            ' A disabled date stamp keeps only Enable, set to the text "false",
                            ' and every other field is cleared.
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
                            ' For an enabled date stamp, CharacterSize is always dropped. Each
                            ' axis of PositionAdjust is handled on its own: a disabled axis loses
                            ' Direction and Value, and an enabled one has Value rewritten in en-US
                            ' form.
                            .DateStamp.CharacterSize = Nothing

                            With .DateStamp.PositionAdjust
                                If Not .Horizontal.IsEnable Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    '値の小数点以下の有効桁数は小数点第一位とする。
                                    If Not String.IsNullOrEmpty(.Horizontal.Value) AndAlso IsNumeric(.Horizontal.Value) Then
                                        Dim tmp = Convert.ToDouble(.Horizontal.Value, CultureInfo.CurrentCulture)
                                        .Horizontal.Value = Convert.ToString(tmp, CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If

                                If Not .Vertical.IsEnable Then
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    '値の小数点以下の有効桁数は小数点第一位とする。
                                    If Not String.IsNullOrEmpty(.Vertical.Value) AndAlso IsNumeric(.Vertical.Value) Then
                                        Dim tmp = Convert.ToDouble(.Vertical.Value, CultureInfo.CurrentCulture)
                                        .Vertical.Value = Convert.ToString(tmp, CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If
                            End With
                        End If

                        'issue No.26218 is EnableHFStamp
                        If Not .HeaderFooterStamp.IsEnable Then
                            ' A disabled header/footer stamp is marked "Off", not "false", and
                            ' loses every field including HeaderFooterID.
                            TempPG.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable = "Off"
                            TempPG.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.CharacterSize = Nothing
                            TempPG.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Color = Nothing
                            TempPG.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.DateTimeInf = Nothing
                            TempPG.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.DistributionNumberInf = Nothing
                            TempPG.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Footer = Nothing
                            TempPG.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Header = Nothing
                            TempPG.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID = Nothing
                            TempPG.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Only1stPage = Nothing
                        Else
                            With .HeaderFooterStamp
                                ' An enabled header/footer stamp also loses its detail fields;
                                ' apart from Enable, only HeaderFooterID is left for the message.
                                .CharacterSize = Nothing
                                .Color = Nothing
                                .DateTimeInf = Nothing
                                .DistributionNumberInf = Nothing
                                .Footer = Nothing
                                .Header = Nothing
                                .Only1stPage = Nothing
                            End With
                        End If

                        'issue No.26218 is EnablePgStamp
                        If Not .PageStamp.IsEnable Then
                            With .PageStamp
                                ' A disabled page stamp is marked "false", and all its page,
                                ' chapter, cover and insert settings are cleared.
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
                            ' An enabled page stamp has its position adjustment pruned per axis,
                            ' by the same rules as the date stamp.
                            With .PageStamp.PositionAdjust
                                If Not .Horizontal.IsEnable Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    '値の小数点以下の有効桁数は小数点第一位とする。
                                    If Not String.IsNullOrEmpty(.Horizontal.Value) AndAlso IsNumeric(.Horizontal.Value) Then
                                        Dim tmp = Convert.ToDouble(.Horizontal.Value, CultureInfo.CurrentCulture)
                                        .Horizontal.Value = Convert.ToString(tmp, CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If

                                If Not .Vertical.IsEnable Then
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    '値の小数点以下の有効桁数は小数点第一位とする。
                                    If Not String.IsNullOrEmpty(.Vertical.Value) AndAlso IsNumeric(.Vertical.Value) Then
                                        Dim tmp = Convert.ToDouble(.Vertical.Value, CultureInfo.CurrentCulture)
                                        .Vertical.Value = Convert.ToString(tmp, CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If
                            End With
                        End If


                        'issue No. 26218 is EnableStamp to only send stamp data
                        If Not .Stamp.IsEnable Then
                            ' A disabled stamp is marked "false" and loses every field, including
                            ' both DownloadFileID and Type.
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
                                    '値の小数点以下の有効桁数は小数点第一位とする。
                                    If Not String.IsNullOrEmpty(.Horizontal.Value) AndAlso IsNumeric(.Horizontal.Value) Then
                                        Dim tmp = Convert.ToDouble(.Horizontal.Value, CultureInfo.CurrentCulture)
                                        .Horizontal.Value = Convert.ToString(tmp, CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If

                                If Not .Vertical.IsEnable Then
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    '値の小数点以下の有効桁数は小数点第一位とする。
                                    If Not String.IsNullOrEmpty(.Vertical.Value) AndAlso IsNumeric(.Vertical.Value) Then
                                        Dim tmp = Convert.ToDouble(.Vertical.Value, CultureInfo.CurrentCulture)
                                        .Vertical.Value = Convert.ToString(tmp, CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If
                            End With
                            ' Only one stamp source is kept. TypeSelect "FixedStamp" keeps Type
                            ' and drops DownloadFileID; any other value keeps DownloadFileID and
                            ' drops Type.
                            If TempPG.PrintConfiguration.TextPrintInfo.Stamp.TypeSelect = "FixedStamp" Then
                                TempPG.PrintConfiguration.TextPrintInfo.Stamp.DownloadFileID = Nothing
                            Else
                                TempPG.PrintConfiguration.TextPrintInfo.Stamp.Type = Nothing
                            End If

                        End If

                    End With
                End If

                ' All object pruning must be finished before this point. From here on, every
                ' change is a text edit on the serialized XML.
                result = CXmlSerializeUtility.GetSerializedXml(TempPG, GetType(DataObjectV74.Device.Address.CProgramKey), MessageNamespace)

                ' These edits match the exact self-closing text only, so an element written with
                ' attributes or with an open/close pair is left in place.
                result = result.Replace("<FaxConfiguration />", "")
                result = result.Replace("<AttachmentFileSetting />", "")

                ' With both flags off, none of the tag edits in this block run, and the job, scan
                ' and print sections were already set to Nothing above.
                If TempPG.IsEnableScanSetting Or TempPG.IsEnableCommunicationSetting Then

                    If (TempPG.IsEnableCommunicationSetting) Then
                        ' Whenever communication is on, even with scan on as well, JobInfo becomes
                        ' a JobName-only element built from pg. The name is passed through
                        ' ToSafeHtml before being embedded in the XML text.
                        result = replaceTag(result, "JobInfo", "<JobInfo><JobName>" & ToSafeHtml(pg.JobCommonConfiguration.JobInfo.JobName) & "</JobName></JobInfo>")
                    Else
                        ' Scan-only messages carry no JobInfo element at all.
                        result = delTag(result, "JobInfo")
                    End If

                    If TempPG.IsEnableScanSetting Then
                        ' These image-adjustment elements are removed by name whatever their
                        ' values, so they never reach the message for a scan program key.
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
                        ' An empty SizeCode is removed only for auto original size, while an empty
                        ' FeedDirection is removed in every scan case.
                        If TempPG.ScanConfiguration.OriginalSize.IsAutoInfo Then
                            result = result.Replace("<SizeCode />", "")
                        End If
                        result = result.Replace("<FeedDirection />", "")
                        ' EncipherPdfSetting and Smime are removed from every scan message,
                        ' whatever file format is chosen.
                        result = delTag(result, "EncipherPdfSetting")
                        result = delTag(result, "Smime")
                    Else
                        ' Communication-only messages drop any ScanConfiguration element by name.
                        result = delTag(result, "ScanConfiguration")
                    End If
                End If

                ' This and the following edits run in every mode, including when both flags are
                ' off.
                result = result.Replace("<CertificationData />", "")

                ' When the empty CertSize element appears anywhere after the first character, the
                ' whole SmimeSetting element is removed.
                If result.IndexOf("<CertSize />") > 0 Then
                    result = delTag(result, "SmimeSetting")
                End If

                result = result.Replace("<NumberOfOriginal />", "")

                Return result


            Catch ex As Exception
                ' The exception is discarded, so callers see failure only as an empty string and
                ' must check for it.
                Return ""

            End Try

        End Function

    End Class
End Namespace
