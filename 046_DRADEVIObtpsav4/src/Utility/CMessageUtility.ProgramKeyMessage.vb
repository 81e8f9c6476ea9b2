' Converts a program key into an XML string that can be stored in the address book.
' GetProgramKeyMessage copies the input key and clears every part that does not apply. It then
' restores from the original key only the send mode, fax and notification settings selected by
' SendMode and the enable flags. Numeric text is rewritten from the current culture into en-US
' form before the copy is serialized. The serialized string is then cleaned up by plain string
' replacements and by the delTag and replaceTag helpers. Any exception inside the Try makes the
' function return an empty string.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.Application.AuthenticationService
Imports DRADEVIO.bt.psa.v4.DataConvertV23
Imports DRADEVIO.bt.psa.v4.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV32
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v4.DataObjectV52
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV60
Imports DRADEVIO.bt.psa.v4.DataObjectV61
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV63
Imports DRADEVIO.bt.psa.v4.DataObjectV64
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Fleet.FleetSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV69.data.Device.Printer.Color
Imports System.Globalization

Namespace Utility
Partial Public Class CMessageUtility

#Region "プログラムキーの情報をメッセージ形式に変換する(アドレス帳に格納できる状態)"
    ''' <summary>
    ''' プログラムキーの情報をメッセージ形式に変換する(アドレス帳に格納可能な状態)
    ''' </summary>
    ''' <param name="pg">プログラムキー</param>
    ''' <param name="MessageNamespace">メッセージのネームスペース</param>
    ''' <param name="CanWritePdf">CompactPdfの場合Falseを設定する</param>
    ''' <returns>XML文字列</returns>
    Public Shared Function GetProgramKeyMessage(ByVal pg As CProgramKey, ByVal MessageNamespace As String, ByVal CanWritePdf As Boolean) As String

        ' The return value starts as an empty string, so the function returns "" if any later step
        ' throws.
        GetProgramKeyMessage = ""
        ' XML設定
        Dim program As CProgramKey ' アドレス帳に格納する状態にすべく一時CProgramKeyORIGを作る
        ' Every later change is made on the object returned by pg.Copy, and pg is read whenever a
        ' value must be restored. pg.Copy runs before the Try block, so an exception it raises
        ' reaches the caller instead of producing an empty result.
        program = pg.Copy

        Try
            ' 無関係なタグはnothingにする
            ' 無条件でnothingにする
            ' 単体機能のタグのnothingにする
            program.SendConfiguration.AddressInfo.AbbrNo = Nothing
            ' The mode blocks cleared in this section are all cleared first so that the Select
            ' Case below can put back only the one that matches SendMode.
            program.SendConfiguration.AddressInfo.BoxMode = Nothing
            program.SendConfiguration.AddressInfo.EmailMode = Nothing
            program.SendConfiguration.AddressInfo.FaxMode = Nothing
            program.SendConfiguration.AddressInfo.FtpServerMode = Nothing
            program.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
            program.SendConfiguration.AddressInfo.IfaxMode = Nothing
            program.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
            program.SendConfiguration.AddressInfo.SipFaxMode = Nothing
            program.SendConfiguration.AddressInfo.SmbMode = Nothing
            program.SendConfiguration.AddressInfo.SmimeData = Nothing
            program.SendConfiguration.AddressInfo.WebDavMode = Nothing
            program.SendConfiguration.NotificationMode = Nothing

            program.FaxConfiguration.FaxCommonMode = Nothing
            program.FaxConfiguration.FaxSendMode = Nothing
            program.FaxConfiguration.IfaxMode = Nothing
            program.FaxConfiguration.NetworkFaxMode = Nothing

            program.PrintConfiguration.Finishing = Nothing
            program.PrintConfiguration.PrintCommon = Nothing
            program.PrintConfiguration.TextPrintInfo.Numbering = Nothing
            program.PrintConfiguration.TextPrintInfo.Overlay = Nothing
            program.PrintConfiguration.TextPrintInfo.TintBlockWatermark = Nothing
            program.PrintConfiguration.TextPrintInfo.Watermark = Nothing

            ' 単体機能のタグ以外のnothingにする
            program.SendConfiguration.AddressInfo.PhotoData = Nothing
            program.SendConfiguration.AddressInfo.PhotoEditFlag = Nothing
            program.SendConfiguration.AddressInfo.PhotoSize = Nothing

            ' Puts back only the address mode named by SendMode, taken from the original pg. For
            ' example, SendMode "Smb" restores SmbMode and leaves the Email, Box, Fax and other
            ' modes as Nothing. For "None" or an unrecognised value, no mode is restored.
            Select Case program.SendConfiguration.AddressInfo.SendMode
                Case "Email"
                    program.SendConfiguration.AddressInfo.EmailMode = pg.SendConfiguration.AddressInfo.EmailMode
                Case "Smb"
                    program.SendConfiguration.AddressInfo.SmbMode = pg.SendConfiguration.AddressInfo.SmbMode
                Case "Box"
                    program.SendConfiguration.AddressInfo.BoxMode = pg.SendConfiguration.AddressInfo.BoxMode
                Case "Ifax"
                    program.SendConfiguration.AddressInfo.IfaxMode = pg.SendConfiguration.AddressInfo.IfaxMode
                    ' Ifax also restores the fax-side IfaxMode and FaxCommonMode, but only when pg
                    ' has a FaxConfiguration with an IfaxMode. The copied capability is then
                    ' marked with IsIfaxCapability = True.
                    If pg.FaxConfiguration IsNot Nothing Then
                        If pg.FaxConfiguration.IfaxMode IsNot Nothing Then
                            program.FaxConfiguration.IfaxMode = pg.FaxConfiguration.IfaxMode.Copy
                            If program.FaxConfiguration.IfaxMode.Capability IsNot Nothing Then
                                program.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                            End If
                            program.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy
                        End If
                    End If
                ' Unlike the Ifax and network-fax cases, the Fax case reads
                ' pg.FaxConfiguration.FaxCommonMode without a null check, so a missing
                ' FaxConfiguration throws and the method returns "".
                Case "Fax"
                    program.SendConfiguration.AddressInfo.FaxMode = pg.SendConfiguration.AddressInfo.FaxMode
                    program.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy
                Case "Ftp"
                    program.SendConfiguration.AddressInfo.FtpServerMode = pg.SendConfiguration.AddressInfo.FtpServerMode
                Case "WebDav"
                    program.SendConfiguration.AddressInfo.WebDavMode = pg.SendConfiguration.AddressInfo.WebDavMode
                ' SipFax and IPAddressFax restore NetworkFaxMode and FaxCommonMode independently.
                ' Each is restored only when the original has it.
                Case "SipFax"
                    program.SendConfiguration.AddressInfo.SipFaxMode = pg.SendConfiguration.AddressInfo.SipFaxMode
                    If pg.FaxConfiguration IsNot Nothing Then
                        If pg.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
                            program.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy
                        End If
                        If pg.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                            program.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy
                        End If
                    End If
                Case "IPAddressFax"
                    program.SendConfiguration.AddressInfo.IPAddressFaxMode = pg.SendConfiguration.AddressInfo.IPAddressFaxMode
                    If pg.FaxConfiguration IsNot Nothing Then
                        If pg.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
                            program.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy
                        End If
                        If pg.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                            program.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy
                        End If
                    End If
                Case "Abbr"
                    program.SendConfiguration.AddressInfo.AbbrNo = pg.SendConfiguration.AddressInfo.AbbrNo
                Case "GroupAbbr"
                    program.SendConfiguration.AddressInfo.GroupAbbrNo = pg.SendConfiguration.AddressInfo.GroupAbbrNo
                Case "None"
                Case Else
            End Select

            ' Notification settings come back only when communication settings are enabled.
            ' FaxSendMode is restored only for the fax-like modes, None, Abbr and GroupAbbr. For
            ' Email, Smb, Box, Ftp and WebDav it stays Nothing.
            If program.IsEnableCommunicationSetting = True Then
                program.SendConfiguration.NotificationMode = pg.SendConfiguration.NotificationMode.Copy
                Select Case program.SendConfiguration.AddressInfo.SendMode
                    Case "Fax", "Ifax", "SipFax", "None", "IPAddressFax", "Abbr", "GroupAbbr"
                        program.FaxConfiguration.FaxSendMode = pg.FaxConfiguration.FaxSendMode.Copy
                    Case Else
                End Select
            End If
            ' Each level is checked for Nothing because the mode-specific restores above may have
            ' left FaxConfiguration or FaxCommonMode unset.
            If program.FaxConfiguration IsNot Nothing Then
                If program.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                    If program.FaxConfiguration.FaxCommonMode.InOutSide IsNot Nothing Then
                        ' String.Empty.Equals is True only for an Enable that is exactly "". An
                        ' Enable of Nothing does not match, so in that case InOutSide is kept.
                        If String.Empty.Equals(program.FaxConfiguration.FaxCommonMode.InOutSide.Enable) = True Then
                            program.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                        End If
                    End If
                End If
            End If

            ' Photo and icon data are cleared again after the restores, and IconID and ImageType
            ' are added. SendGroup is always forced to "Send" whatever the input held.
            With program.SendConfiguration.AddressInfo
                .PhotoData = Nothing
                .PhotoSize = Nothing
                .IconID = Nothing
                .ImageType = Nothing
            End With
            With program
                .SendConfiguration.SendGroup = "Send"
            End With

            'JobCommonConfiguration
            If program.IsEnableScanSetting = False And program.IsEnableCommunicationSetting = False Then
                ' Neither setting enabled: the print, scan and job-common blocks are dropped
                ' completely.
                program.PrintConfiguration = Nothing
                program.ScanConfiguration = Nothing
                program.JobCommonConfiguration = Nothing
            ElseIf program.IsEnableCommunicationSetting = True And program.IsEnableScanSetting = False Then
                ' Communication only: print and scan are dropped, and JobCommonConfiguration is
                ' kept with most of its job data stripped. After serialization, the JobInfo
                ' element is replaced with one that holds only the job name.
                program.PrintConfiguration = Nothing
                program.ScanConfiguration = Nothing
                program.JobCommonConfiguration.ColorInfo = Nothing
                program.JobCommonConfiguration.ImageAdjust = Nothing
                program.JobCommonConfiguration.JobInfo.BoxAttribute = Nothing
                program.JobCommonConfiguration.JobInfo.BoxID = Nothing
                program.JobCommonConfiguration.JobInfo.BoxJobIDList = Nothing
                program.JobCommonConfiguration.JobInfo.JobType = Nothing
                program.JobCommonConfiguration.JobInfo.LockJobInfo = Nothing
                program.JobCommonConfiguration.JobInfo.Password = Nothing
                program.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                program.JobCommonConfiguration.JobInfo.TrackInfo = Nothing
            ElseIf program.IsEnableScanSetting = True Then
                ' This branch runs whenever scan is enabled, whatever the communication flag, and
                ' normalises each scan and print stamp block in turn.
                With program.ScanConfiguration.OriginalSize
                    ' With automatic size detection, all explicit size data is cleared. With a
                    ' fixed size code, only the Dimension is dropped. With "Custom", the
                    ' FeedDirection is dropped and the Dimension is kept.
                    If .IsAutoInfo = True Then
                        .SizeCode = Nothing
                        .FeedDirection = Nothing
                        .Dimension = Nothing
                    Else
                        If .SizeCode <> "Custom" Then
                            .Dimension = Nothing
                        Else
                            .FeedDirection = Nothing
                            Dim cDoubleX As Double
                            Dim cDoubleY As Double
                            'サイズが存在する場合はCDouble型に変換する
                            If String.IsNullOrEmpty(.Dimension.X) = False AndAlso IsNumeric(.Dimension.X) Then
                                ' Numbers are parsed in the current culture and written back in
                                ' en-US form. For example, "210,5" under a comma-decimal culture
                                ' becomes 210.5 and then "210.5". Values that are empty or fail
                                ' IsNumeric are left as they are.
                                cDoubleX = Convert.ToDouble(.Dimension.X, System.Globalization.CultureInfo.CurrentCulture)
                                .Dimension.X = Convert.ToString(cDoubleX, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            End If
                            If String.IsNullOrEmpty(.Dimension.Y) = False AndAlso IsNumeric(.Dimension.Y) Then
                                cDoubleY = Convert.ToDouble(.Dimension.Y, System.Globalization.CultureInfo.CurrentCulture)
                                .Dimension.Y = Convert.ToString(cDoubleY, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If
                    End If
                End With

                ' AndAlso binds more tightly than OrElse. The signature block is therefore kept
                ' when the format is Pdf and CanWritePdf is True, or whenever the format is
                ' CompactPdf. For any other case it is removed.
                If CanWritePdf AndAlso program.ScanConfiguration.FileFormat = "Pdf" OrElse program.ScanConfiguration.FileFormat = "CompactPdf" Then
                    With program.ScanConfiguration.SignatureSetting
                        ' When no signature is requested, the encryption level is cleared so that
                        ' it is not serialized.
                        If .IsSignature = False Then
                            .EncryptionLevel = Nothing
                        End If
                    End With
                Else
                    program.ScanConfiguration.SignatureSetting = Nothing
                End If

                ' A disabled searchable PDF keeps only Enable, which is set to "Off", and its
                ' language, direction and file-name settings are cleared.
                With program.ScanConfiguration.SearchablePdf
                    If .IsEnable = False Then
                        .SelectLanguage = Nothing
                        .DirectionCorrectionSetting = Nothing
                        .SearchablePdfAutoFileName = Nothing
                        .Enable = "Off"
                    End If
                End With

                'OfficeOpenXml用OCRチェックボックスオフ時にフォーマットデータの整合性を保てるように修正
                If program.ScanConfiguration.FileFormat = "OfficeOpenXml" OrElse program.ScanConfiguration.FileFormat = "Docx" OrElse program.ScanConfiguration.FileFormat = "Xlsx" Then
                    ' For the Office formats with OCR off, OutputType is forced to "ImageOnly" and
                    ' the OCR-only fields are cleared. For any non-Office format, the whole
                    ' OfficeOpenXml block is removed.
                    If (program.ScanConfiguration.OfficeOpenXml.IsOcrEnable = False) Then
                        program.ScanConfiguration.OfficeOpenXml.SelectLanguage = Nothing
                        program.ScanConfiguration.OfficeOpenXml.OutputType = "ImageOnly"
                        program.ScanConfiguration.OfficeOpenXml.DirectionCorrectionSetting = Nothing
                    End If
                Else
                    program.ScanConfiguration.OfficeOpenXml = Nothing
                End If

                ' The same culture rewrite is applied to each of the five erase margins. For
                ' example, "5,0" under a comma-decimal culture becomes "5".
                With program.ScanConfiguration.OriginalErase
                    Dim cDoubleX As Double
                    Dim cDoubleY As Double
                    Dim cDoubleZ As Double
                    Dim cDoubleA As Double
                    Dim cDoubleB As Double

                    'サイズが存在する場合はCDouble型に変換する
                    If String.IsNullOrEmpty(.Center) = False AndAlso IsNumeric(.Center) Then
                        cDoubleX = Convert.ToDouble(.Center, System.Globalization.CultureInfo.CurrentCulture)
                        .Center = Convert.ToString(cDoubleX, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    End If
                    If String.IsNullOrEmpty(.Top) = False AndAlso IsNumeric(.Top) Then
                        cDoubleY = Convert.ToDouble(.Top, System.Globalization.CultureInfo.CurrentCulture)
                        .Top = Convert.ToString(cDoubleY, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    End If
                    If String.IsNullOrEmpty(.Bottom) = False AndAlso IsNumeric(.Bottom) Then
                        cDoubleZ = Convert.ToDouble(.Bottom, System.Globalization.CultureInfo.CurrentCulture)
                        .Bottom = Convert.ToString(cDoubleZ, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    End If
                    If String.IsNullOrEmpty(.Left) = False AndAlso IsNumeric(.Left) Then
                        cDoubleA = Convert.ToDouble(.Left, System.Globalization.CultureInfo.CurrentCulture)
                        .Left = Convert.ToString(cDoubleA, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    End If
                    If String.IsNullOrEmpty(.Right) = False AndAlso IsNumeric(.Right) Then
                        cDoubleB = Convert.ToDouble(.Right, System.Globalization.CultureInfo.CurrentCulture)
                        .Right = Convert.ToString(cDoubleB, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    End If
                End With

                With program.ScanConfiguration.Bind
                    Dim cDouble As Double
                    'サイズが存在する場合はCDouble型に変換する
                    If String.IsNullOrEmpty(.Value) = False AndAlso IsNumeric(.Value) Then
                        ' The bind value gets the same conversion. For example, "12,5" becomes
                        ' "12.5" when the current culture uses a decimal comma.
                        cDouble = Convert.ToDouble(.Value, System.Globalization.CultureInfo.CurrentCulture)
                        .Value = Convert.ToString(cDouble, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    End If
                End With

                ' An empty PageUnit is turned into Nothing, so it is not kept as an empty string.
                If program.ScanConfiguration.PageUnit Is Nothing OrElse CStr(program.ScanConfiguration.PageUnit).Length = 0 Then
                    program.ScanConfiguration.PageUnit = Nothing
                End If

                With program.PrintConfiguration.TextPrintInfo
                    ' A disabled date stamp keeps only Enable, set to the literal "false". The
                    ' header/footer stamp uses "Off" instead, so the disabled value differs per
                    ' stamp.
                    If .DateStamp.IsEnable = False Then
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
                        ' An enabled date stamp still has CharacterSize cleared. Each
                        ' position-adjust axis is then either cleared, if disabled, or
                        ' number-normalised.
                        .DateStamp.CharacterSize = Nothing
                        With .DateStamp.PositionAdjust
                            Dim cDoubleX As Double
                            Dim cDoubleY As Double
                            ' A disabled axis drops both Direction and Value. An enabled axis
                            ' keeps them and rewrites Value in en-US form, for example "1,5"
                            ' becomes "1.5".
                            If .Horizontal.IsEnable = False Then
                                With .Horizontal
                                    .Direction = Nothing
                                    .Value = Nothing
                                End With
                            Else
                                'サイズが存在する場合はCDouble型に変換する
                                If String.IsNullOrEmpty(.Horizontal.Value) = False AndAlso IsNumeric(.Horizontal.Value) Then
                                    cDoubleX = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.CurrentCulture)
                                    .Horizontal.Value = Convert.ToString(cDoubleX, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            End If
                            If .Vertical.IsEnable = False Then
                                With .Vertical
                                    .Direction = Nothing
                                    .Value = Nothing
                                End With
                            Else
                                'サイズが存在する場合はCDouble型に変換する
                                If String.IsNullOrEmpty(.Vertical.Value) = False AndAlso IsNumeric(.Vertical.Value) Then
                                    cDoubleY = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.CurrentCulture)
                                    .Vertical.Value = Convert.ToString(cDoubleY, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            End If
                        End With
                    End If

                    ' A disabled header/footer stamp is reduced to Enable = "Off" with every
                    ' detail cleared, HeaderFooterID included.
                    If .HeaderFooterStamp.IsEnable = False Then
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
                        ' An enabled header/footer stamp also has its details cleared. Only Enable
                        ' and HeaderFooterID are left for serialization.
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

                    ' A disabled page stamp keeps only Enable = "false". An enabled one keeps its
                    ' fields, and only its position-adjust axes are cleared or normalised, as with
                    ' the date stamp.
                    If .PageStamp.IsEnable = False Then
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
                            Dim cDoubleX As Double
                            Dim cDoubleY As Double
                            If .Horizontal.IsEnable = False Then
                                With .Horizontal
                                    .Direction = Nothing
                                    .Value = Nothing
                                End With
                            Else
                                'サイズが存在する場合はCDouble型に変換する
                                If String.IsNullOrEmpty(.Horizontal.Value) = False AndAlso IsNumeric(.Horizontal.Value) Then
                                    cDoubleX = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.CurrentCulture)
                                    .Horizontal.Value = Convert.ToString(cDoubleX, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            End If
                            If .Vertical.IsEnable = False Then
                                With .Vertical
                                    .Direction = Nothing
                                    .Value = Nothing
                                End With
                            Else
                                'サイズが存在する場合はCDouble型に変換する
                                If String.IsNullOrEmpty(.Vertical.Value) = False AndAlso IsNumeric(.Vertical.Value) Then
                                    cDoubleY = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.CurrentCulture)
                                    .Vertical.Value = Convert.ToString(cDoubleY, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            End If
                        End With
                    End If


                    ' A disabled stamp keeps only Enable = "false". An enabled stamp has its axes
                    ' handled as above, and then keeps either Type or DownloadFileID.
                    If .Stamp.IsEnable = False Then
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
                            Dim cDoubleX As Double
                            Dim cDoubleY As Double
                            If .Horizontal.IsEnable = False Then
                                With .Horizontal
                                    .Direction = Nothing
                                    .Value = Nothing
                                End With
                            Else
                                'サイズが存在する場合はCDouble型に変換する
                                If String.IsNullOrEmpty(.Horizontal.Value) = False AndAlso IsNumeric(.Horizontal.Value) Then
                                    cDoubleX = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.CurrentCulture)
                                    .Horizontal.Value = Convert.ToString(cDoubleX, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            End If
                            If .Vertical.IsEnable = False Then
                                With .Vertical
                                    .Direction = Nothing
                                    .Value = Nothing
                                End With
                            Else
                                'サイズが存在する場合はCDouble型に変換する
                                If String.IsNullOrEmpty(.Vertical.Value) = False AndAlso IsNumeric(.Vertical.Value) Then
                                    cDoubleY = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.CurrentCulture)
                                    .Vertical.Value = Convert.ToString(cDoubleY, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            End If
                        End With

                        ' "FixedStamp" keeps Type and drops DownloadFileID. Any other TypeSelect
                        ' value keeps DownloadFileID and drops Type.
                        If program.PrintConfiguration.TextPrintInfo.Stamp.TypeSelect = "FixedStamp" Then
                            program.PrintConfiguration.TextPrintInfo.Stamp.DownloadFileID = Nothing
                        Else
                            program.PrintConfiguration.TextPrintInfo.Stamp.Type = Nothing
                        End If
                    End If
                End With
            End If

            ' The trimmed copy is serialized as CProgramKey with the caller's namespace. All later
            ' steps work on this string, not on the object.
            GetProgramKeyMessage = CXmlSerializeUtility.GetSerializedXml(program, GetType(CProgramKey), MessageNamespace)
            'GetSerializedXmlしたときに<xxx />が生成される場合はnothingする
            'クエリータグが内在するタグはGetSerializedXmlしたときに上に記載されたタグが生成される
            'エラーで通信してしまう
            GetProgramKeyMessage = GetProgramKeyMessage.Replace("<FaxConfiguration />", "")
            ' Empty elements that survive serialization are removed by exact text match. The match
            ' only works for the self-closing form written here.
            GetProgramKeyMessage = GetProgramKeyMessage.Replace("<AttachmentFileSetting />", "")
            ' The tag edits below depend on the enable flags. When neither flag is set, the print,
            ' scan and job blocks were already cleared before serialization.
            If program.IsEnableScanSetting = True OrElse program.IsEnableCommunicationSetting = True Then
                If program.IsEnableCommunicationSetting = True Then
                    ' The JobInfo element is replaced with one that contains only the job name.
                    ' The name is read from the original pg and passed through ToSafeHtml before
                    ' it is inserted.
                    GetProgramKeyMessage = replaceTag(GetProgramKeyMessage, "JobInfo", "<JobInfo><JobName>" & ToSafeHtml(pg.JobCommonConfiguration.JobInfo.JobName) & "</JobName></JobInfo>")
                Else
                    ' With scan enabled and communication disabled, the JobInfo element is removed
                    ' entirely.
                    GetProgramKeyMessage = delTag(GetProgramKeyMessage, "JobInfo")
                End If
                If program.IsEnableScanSetting = True Then
                    ' With scan enabled, each listed image adjustment element is removed from the
                    ' string.
                    GetProgramKeyMessage = delTag(GetProgramKeyMessage, "Brightness")
                    GetProgramKeyMessage = delTag(GetProgramKeyMessage, "Contrast")
                    GetProgramKeyMessage = delTag(GetProgramKeyMessage, "Saturation")
                    GetProgramKeyMessage = delTag(GetProgramKeyMessage, "Red")
                    GetProgramKeyMessage = delTag(GetProgramKeyMessage, "Green")
                    GetProgramKeyMessage = delTag(GetProgramKeyMessage, "Blue")
                    GetProgramKeyMessage = delTag(GetProgramKeyMessage, "Hue")
                    GetProgramKeyMessage = delTag(GetProgramKeyMessage, "MonochromeDensity")
                    GetProgramKeyMessage = delTag(GetProgramKeyMessage, "Balance")
                    GetProgramKeyMessage = delTag(GetProgramKeyMessage, "Thick")
                    GetProgramKeyMessage = GetProgramKeyMessage.Replace("<NegPosReverse />", "")
                    GetProgramKeyMessage = GetProgramKeyMessage.Replace("<NoImageAreaErase />", "")
                    ' An empty SizeCode is removed only under automatic size detection. That is
                    ' the case where SizeCode was cleared above.
                    If program.ScanConfiguration.OriginalSize.IsAutoInfo = True Then
                        GetProgramKeyMessage = GetProgramKeyMessage.Replace("<SizeCode />", "")
                    End If
                    ' An empty FeedDirection is removed whether it was cleared by automatic
                    ' detection or by a custom size.
                    GetProgramKeyMessage = GetProgramKeyMessage.Replace("<FeedDirection />", "")
                    ' PDF encryption and S/MIME elements are removed from the scan part of the
                    ' message.
                    GetProgramKeyMessage = delTag(GetProgramKeyMessage, "EncipherPdfSetting")
                    GetProgramKeyMessage = delTag(GetProgramKeyMessage, "Smime")
                Else
                    ' When only communication is enabled, the ScanConfiguration element is
                    ' removed.
                    GetProgramKeyMessage = delTag(GetProgramKeyMessage, "ScanConfiguration")
                End If
            End If
            ' The following removals apply to every message, whatever the enable flags are.
            GetProgramKeyMessage = GetProgramKeyMessage.Replace("<CertificationData />", "")
            ' When an empty CertSize element is present, the whole SmimeSetting element is
            ' removed, not just the empty tag.
            If GetProgramKeyMessage.IndexOf("<CertSize />") > 0 Then
                GetProgramKeyMessage = delTag(GetProgramKeyMessage, "SmimeSetting")
            End If
            ' An empty NumberOfOriginal element is removed last.
            GetProgramKeyMessage = GetProgramKeyMessage.Replace("<NumberOfOriginal />", "") ' QRC-11466 戻し
        Catch ex As Exception
            ' Any exception in the steps above, such as a Nothing sub-object reached through a
            ' member chain, turns the result into an empty string.
            GetProgramKeyMessage = ""
        Finally
            'この処理は必ず通過する
        End Try
    End Function

#End Region

End Class
End Namespace
