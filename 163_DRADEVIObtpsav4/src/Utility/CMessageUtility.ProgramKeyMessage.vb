' Builds the XML message for a program key by working on a copy of it, stripping every setting
' that the chosen send mode and the enabled setting groups do not need, and then serialising the
' pruned copy. The copy's destination-specific address and fax parts are cleared first. Only the
' block that SendMode names is then read back from the caller's object. For keys with scan
' enabled, decimal strings are rewritten from the current culture into en-US form, and disabled
' stamp, PDF and OCR options are blanked. The serialised text is then edited by exact string
' replacement and through the delTag and replaceTag helpers. Any exception along the way yields an
' empty string instead of a message.
Imports System.Windows.Forms
Imports System
Imports System.IO.Compression
Imports System.Runtime.Serialization.Formatters.Soap
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography
Imports System.Data.Common
Imports DRADEVIO.bt.psa.v4.FileUtility.DirectoryUtility
Imports System.Net.Sockets
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.User
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.DeviceConfiguration
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DeviceDBControlLibrary
Imports DRADEVIO.bt.psa.v4.ImageConverter
Imports DRADEVIO.bt.psa.v4.DataConvertV71
Imports DRADEVIO.bt.psa.v4.SdkBaseLibrary


Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Returns the serialised XML for pg under MessageNamespace, or an empty string if any step
        ''' inside the Try throws. CanWritePdf decides whether a plain Pdf file format keeps its
        ''' signature settings; CompactPdf keeps them whatever its value. Every assignment in the
        ''' body targets pgSend, and pg is only read from.
        ''' </summary>
        Public Shared Function GetProgramKeyMessage(ByVal pg As DataObjectV71.Device.Address.CProgramKey _
                                              , ByVal MessageNamespace As String, CanWritePdf As Boolean) As String
            ' The copy is taken outside the Try, so a Nothing pg raises its exception to the
            ' caller instead of producing the empty-string result.
            Dim pgSend As DataObjectV71.Device.Address.CProgramKey = pg.Copy
            Try

                ' Every destination-specific address block is cleared first, and the Select Case
                ' below puts back only the one that SendMode names. A new send mode therefore
                ' needs both a clearing line here and a restoring case below.
                pgSend.SendConfiguration.AddressInfo.AbbrNo = Nothing
                pgSend.SendConfiguration.AddressInfo.BoxMode = Nothing
                pgSend.SendConfiguration.AddressInfo.EmailMode = Nothing
                pgSend.SendConfiguration.AddressInfo.FaxMode = Nothing
                pgSend.SendConfiguration.AddressInfo.FtpServerMode = Nothing
                pgSend.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
                pgSend.SendConfiguration.AddressInfo.IfaxMode = Nothing
                pgSend.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
                pgSend.SendConfiguration.AddressInfo.SipFaxMode = Nothing
                pgSend.SendConfiguration.AddressInfo.SmbMode = Nothing
                pgSend.SendConfiguration.AddressInfo.SmimeData = Nothing
                pgSend.SendConfiguration.AddressInfo.WebDavMode = Nothing
                pgSend.SendConfiguration.NotificationMode = Nothing

                ' Fax sub-settings are cleared as well. Only the Ifax, Fax, SipFax and
                ' IPAddressFax cases restore FaxCommonMode, and FaxSendMode comes back later only
                ' when communication settings are enabled.
                pgSend.FaxConfiguration.FaxCommonMode = Nothing
                pgSend.FaxConfiguration.FaxSendMode = Nothing
                pgSend.FaxConfiguration.IfaxMode = Nothing
                pgSend.FaxConfiguration.NetworkFaxMode = Nothing

                ' Finishing, print-common and the numbering, overlay and watermark extras are
                ' dropped unconditionally. The date, header/footer, page and plain stamp blocks
                ' stay, and the scan branch prunes them further down.
                pgSend.PrintConfiguration.Finishing = Nothing
                pgSend.PrintConfiguration.PrintCommon = Nothing
                pgSend.PrintConfiguration.TextPrintInfo.Numbering = Nothing
                pgSend.PrintConfiguration.TextPrintInfo.Overlay = Nothing
                pgSend.PrintConfiguration.TextPrintInfo.TintBlockWatermark = Nothing
                pgSend.PrintConfiguration.TextPrintInfo.Watermark = Nothing

                ' PhotoData and PhotoSize are cleared again in the With block further down,
                ' together with IconID and ImageType.
                pgSend.SendConfiguration.AddressInfo.PhotoData = Nothing
                pgSend.SendConfiguration.AddressInfo.PhotoEditFlag = Nothing
                pgSend.SendConfiguration.AddressInfo.PhotoSize = Nothing

                '必要なパラメータだけを残す
                Select Case pgSend.SendConfiguration.AddressInfo.SendMode
                    ' Values are read back from pg because the matching fields on pgSend were
                    ' cleared above. A SendMode of "None", or any value not listed here, restores
                    ' nothing, so all address blocks stay Nothing.
                    Case "Email"
                        pgSend.SendConfiguration.AddressInfo.EmailMode = pg.SendConfiguration.AddressInfo.EmailMode

                    Case "Smb"
                        pgSend.SendConfiguration.AddressInfo.SmbMode = pg.SendConfiguration.AddressInfo.SmbMode

                    Case "Box"
                        pgSend.SendConfiguration.AddressInfo.BoxMode = pg.SendConfiguration.AddressInfo.BoxMode

                    Case "Ifax"

                        ' Fax settings are restored only when pg has both a FaxConfiguration and
                        ' an IfaxMode. Otherwise the Ifax address block goes out without them.
                        pgSend.SendConfiguration.AddressInfo.IfaxMode = pg.SendConfiguration.AddressInfo.IfaxMode
                        If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.IfaxMode Is Nothing Then
                            pgSend.FaxConfiguration.IfaxMode = pg.FaxConfiguration.IfaxMode.Copy()
                            ' IsIfaxCapability on the copied IfaxMode is set to True whenever a
                            ' Capability object is present, whatever pg held.
                            If Not pgSend.FaxConfiguration.IfaxMode.Capability Is Nothing Then
                                pgSend.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                            End If
                            ' FaxCommonMode is copied without its own Nothing check. If pg lacks
                            ' it, the exception is caught below and the method returns an empty
                            ' string.
                            pgSend.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                        End If


                    Case "Fax"
                        pgSend.SendConfiguration.AddressInfo.FaxMode = pg.SendConfiguration.AddressInfo.FaxMode
                        ' Unlike the Ifax branch, neither FaxConfiguration nor FaxCommonMode is
                        ' checked here. A Fax key without them therefore ends in the Catch and
                        ' produces an empty result.
                        pgSend.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()

                    Case "Ftp"
                        pgSend.SendConfiguration.AddressInfo.FtpServerMode = pg.SendConfiguration.AddressInfo.FtpServerMode

                    Case "WebDav"
                        pgSend.SendConfiguration.AddressInfo.WebDavMode = pg.SendConfiguration.AddressInfo.WebDavMode


                    Case "SipFax"

                        ' SipFax and IPAddressFax both restore the network-fax and common-fax
                        ' blocks, each one only when pg has it, so a missing block is simply left
                        ' out.
                        pgSend.SendConfiguration.AddressInfo.SipFaxMode = pg.SendConfiguration.AddressInfo.SipFaxMode
                        If Not pg.FaxConfiguration Is Nothing Then
                            If Not pg.FaxConfiguration.NetworkFaxMode Is Nothing Then
                                pgSend.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy
                            End If
                            If Not pg.FaxConfiguration.FaxCommonMode Is Nothing Then
                                pgSend.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy
                            End If
                        End If

                    Case "IPAddressFax"

                        pgSend.SendConfiguration.AddressInfo.IPAddressFaxMode = pg.SendConfiguration.AddressInfo.IPAddressFaxMode
                        If Not pg.FaxConfiguration Is Nothing Then
                            If Not pg.FaxConfiguration.NetworkFaxMode Is Nothing Then
                                pgSend.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy
                            End If
                            If Not pg.FaxConfiguration.FaxCommonMode Is Nothing Then
                                pgSend.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                            End If
                        End If

                    Case "Abbr"
                        ' Abbreviated and group-abbreviated destinations carry only their number;
                        ' no fax blocks are restored for them in this Select.
                        pgSend.SendConfiguration.AddressInfo.AbbrNo = pg.SendConfiguration.AddressInfo.AbbrNo
                    Case "GroupAbbr"
                        pgSend.SendConfiguration.AddressInfo.GroupAbbrNo = pg.SendConfiguration.AddressInfo.GroupAbbrNo
                    Case "None"
                End Select

                ' Notification settings are restored only for keys with communication enabled. Fax
                ' send settings come back too for the fax-type modes plus None, Abbr and
                ' GroupAbbr, while Email, Smb, Box, Ftp and WebDav never get FaxSendMode.
                If pgSend.IsEnableCommunicationSetting Then
                    pgSend.SendConfiguration.NotificationMode = pg.SendConfiguration.NotificationMode.Copy

                    Select Case pgSend.SendConfiguration.AddressInfo.SendMode
                        Case "Fax", "Ifax", "SipFax", "None", "IPAddressFax", "Abbr", "GroupAbbr"
                            pgSend.FaxConfiguration.FaxSendMode = pg.FaxConfiguration.FaxSendMode.Copy
                    End Select
                End If

                ' An InOutSide block is removed only when its Enable is exactly the empty string.
                ' An Enable of Nothing does not satisfy String.Empty.Equals, so it keeps the
                ' block, as does any other value.
                If Not pgSend.FaxConfiguration Is Nothing _
                        AndAlso Not pgSend.FaxConfiguration.FaxCommonMode Is Nothing _
                        AndAlso Not pgSend.FaxConfiguration.FaxCommonMode.InOutSide Is Nothing Then
                    If String.Empty.Equals(pgSend.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                        pgSend.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                    End If
                End If
                ' Photo and icon data are cleared for every send mode, so the message never
                ' carries them.
                With pgSend.SendConfiguration.AddressInfo
                    .PhotoData = Nothing
                    .PhotoSize = Nothing
                    .IconID = Nothing
                    .ImageType = Nothing
                End With

                ' SendGroup is set to "Send" on the copy before any of the branches below run.
                pgSend.SendConfiguration.SendGroup = "Send"
                ' There are three outcomes. With neither scan nor communication enabled, print,
                ' scan and job-common settings are all dropped. With communication alone, a
                ' trimmed job-common block is kept. With scan enabled, whether or not
                ' communication is also enabled, everything stays and passes through the
                ' normalisation below.
                If Not (pgSend.IsEnableScanSetting) And Not (pgSend.IsEnableCommunicationSetting) Then

                    pgSend.PrintConfiguration = Nothing
                    pgSend.ScanConfiguration = Nothing
                    pgSend.JobCommonConfiguration = Nothing
                ElseIf (pgSend.IsEnableCommunicationSetting) And Not (pgSend.IsEnableScanSetting) Then

                    'Communication
                    pgSend.PrintConfiguration = Nothing
                    pgSend.ScanConfiguration = Nothing
                    ' Colour, image-adjust and most JobInfo fields are removed. JobName is not
                    ' cleared here because the JobInfo element is rebuilt from pg's JobName after
                    ' serialisation.
                    pgSend.JobCommonConfiguration.ColorInfo = Nothing
                    pgSend.JobCommonConfiguration.ImageAdjust = Nothing
                    pgSend.JobCommonConfiguration.JobInfo.BoxAttribute = Nothing
                    pgSend.JobCommonConfiguration.JobInfo.BoxID = Nothing
                    pgSend.JobCommonConfiguration.JobInfo.BoxJobIDList = Nothing
                    pgSend.JobCommonConfiguration.JobInfo.JobType = Nothing
                    pgSend.JobCommonConfiguration.JobInfo.LockJobInfo = Nothing
                    pgSend.JobCommonConfiguration.JobInfo.Password = Nothing
                    pgSend.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                    pgSend.JobCommonConfiguration.JobInfo.TrackInfo = Nothing
                ElseIf (pgSend.IsEnableScanSetting) Then

                    ' An automatic original size sends no size code, feed direction or dimension.
                    ' A named size code drops the dimension. Only "Custom" keeps the dimension,
                    ' with its feed direction removed and X and Y normalised.
                    With pgSend.ScanConfiguration.OriginalSize
                        If .IsAutoInfo Then
                            .SizeCode = Nothing
                            .FeedDirection = Nothing
                            .Dimension = Nothing
                        Else
                            If "Custom" <> .SizeCode Then
                                .Dimension = Nothing
                            Else
                                .FeedDirection = Nothing
                                Dim n As Double
                                ' Dimension strings are parsed in the current culture and written
                                ' back with en-US formatting, so numeric values in the message use
                                ' a dot as the decimal separator. For example, under a
                                ' comma-decimal culture "297,5" parses to 297.5 and becomes
                                ' "297.5". Text that IsNumeric rejects is left unchanged.
                                If Not String.IsNullOrEmpty(.Dimension.X) Then
                                    If IsNumeric(.Dimension.X) Then
                                        n = Convert.ToDouble(.Dimension.X, Globalization.CultureInfo.CurrentCulture)
                                        .Dimension.X = Convert.ToString(n, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If
                                If Not String.IsNullOrEmpty(.Dimension.Y) Then
                                    If IsNumeric(.Dimension.Y) Then
                                        n = Convert.ToDouble(.Dimension.Y, Globalization.CultureInfo.CurrentCulture)
                                        .Dimension.Y = Convert.ToString(n, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If
                            End If
                        End If
                    End With
                    ' Signature settings survive only for CompactPdf, or for Pdf when CanWritePdf
                    ' is True. Every other format, including Pdf with CanWritePdf False, sends no
                    ' SignatureSetting. When signing is off, only the encryption level is dropped
                    ' from the block.
                    If (CanWritePdf AndAlso pgSend.ScanConfiguration.FileFormat = "Pdf") OrElse (pgSend.ScanConfiguration.FileFormat = "CompactPdf") Then
                        With pgSend.ScanConfiguration.SignatureSetting
                            If Not .IsSignature Then
                                .EncryptionLevel = Nothing
                            End If
                        End With
                    Else
                        pgSend.ScanConfiguration.SignatureSetting = Nothing
                    End If
                    ' A disabled searchable-PDF block is reduced to Enable = "Off", with its
                    ' language, direction and auto-file-name options cleared. This runs for every
                    ' file format, not only PDF ones.
                    With pgSend.ScanConfiguration.SearchablePdf
                        If Not .IsEnable Then
                            .SelectLanguage = Nothing
                            .DirectionCorrectionSetting = Nothing
                            .SearchablePdfAutoFileName = Nothing
                            .Enable = "Off"
                        End If
                    End With
                    ' The three Office Open XML formats keep their block. Without OCR, the
                    ' language and direction settings go and OutputType is forced to "ImageOnly".
                    ' Every other format loses the block entirely.
                    If pgSend.ScanConfiguration.FileFormat = "OfficeOpenXml" OrElse pgSend.ScanConfiguration.FileFormat = "Docx" OrElse pgSend.ScanConfiguration.FileFormat = "Xlsx" Then
                        If Not pgSend.ScanConfiguration.OfficeOpenXml.IsOcrEnable Then
                            pgSend.ScanConfiguration.OfficeOpenXml.SelectLanguage = Nothing
                            pgSend.ScanConfiguration.OfficeOpenXml.OutputType = "ImageOnly"
                            pgSend.ScanConfiguration.OfficeOpenXml.DirectionCorrectionSetting = Nothing
                        End If
                    Else
                        pgSend.ScanConfiguration.OfficeOpenXml = Nothing
                    End If
                    ' Erase margins get the same current-culture-to-en-US rewrite as the custom
                    ' dimension. Each of the five values is converted on its own, and empty or
                    ' non-numeric ones stay as they are.
                    With pgSend.ScanConfiguration.OriginalErase
                        Dim x As Double
                        If Not String.IsNullOrEmpty(.Center) Then
                            If IsNumeric(.Center) Then
                                x = Convert.ToDouble(.Center, Globalization.CultureInfo.CurrentCulture)
                                .Center = Convert.ToString(x, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            End If

                        End If
                        If Not String.IsNullOrEmpty(.Top) Then
                            If IsNumeric(.Top) Then
                                x = Convert.ToDouble(.Top, Globalization.CultureInfo.CurrentCulture)
                                .Top = Convert.ToString(x, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If
                        If Not String.IsNullOrEmpty(.Bottom) Then
                            If IsNumeric(.Bottom) Then
                                x = Convert.ToDouble(.Bottom, Globalization.CultureInfo.CurrentCulture)
                                .Bottom = Convert.ToString(x, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If
                        If Not String.IsNullOrEmpty(.Left) Then
                            If IsNumeric(.Left) Then
                                x = Convert.ToDouble(.Left, Globalization.CultureInfo.CurrentCulture)
                                .Left = Convert.ToString(x, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If
                        If Not String.IsNullOrEmpty(.Right) Then
                            If IsNumeric(.Right) Then
                                x = Convert.ToDouble(.Right, Globalization.CultureInfo.CurrentCulture)
                                .Right = Convert.ToString(x, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If
                    End With
                    ' The binding value is normalised the same way, so "12,5" under a
                    ' comma-decimal culture becomes "12.5".
                    With pgSend.ScanConfiguration.Bind
                        Dim x As Double
                        If Not String.IsNullOrEmpty(.Value) Then
                            If IsNumeric(.Value) Then
                                x = Convert.ToDouble(.Value, Globalization.CultureInfo.CurrentCulture)
                                .Value = Convert.ToString(x, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If
                    End With

                    ' An empty PageUnit string is turned into Nothing, so an empty value and a
                    ' missing one reach the serialiser in the same form.
                    If pgSend.ScanConfiguration.PageUnit Is Nothing OrElse pgSend.ScanConfiguration.PageUnit.Length = 0 Then
                        pgSend.ScanConfiguration.PageUnit = Nothing
                    End If

                    ' Text-print stamps are pruned only in this scan branch, since the other two
                    ' branches set PrintConfiguration to Nothing. Each disabled stamp keeps little
                    ' beyond its Enable value, and each enabled stamp has its position values
                    ' normalised to en-US.
                    With pgSend.PrintConfiguration.TextPrintInfo
                        If Not .DateStamp.IsEnable Then
                            With .DateStamp
                                ' Disabled date stamps, page stamps and plain stamps write "false"
                                ' as their Enable value, while a disabled header/footer stamp
                                ' writes "Off".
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
                            ' An enabled date stamp still drops CharacterSize. Each position axis
                            ' keeps its Direction and Value only when that axis itself is enabled.
                            .DateStamp.CharacterSize = Nothing
                            With .DateStamp.PositionAdjust
                                If Not .Horizontal.IsEnable Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    ' An enabled axis value such as "1,5" under a comma-decimal
                                    ' culture is rewritten as "1.5"; empty or non-numeric values
                                    ' are left alone.
                                    If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                                        If IsNumeric(.Horizontal.Value) Then
                                            Dim x As Double = Convert.ToDouble(.Horizontal.Value, Globalization.CultureInfo.CurrentCulture)
                                            .Horizontal.Value = Convert.ToString(x, Globalization.CultureInfo.GetCultureInfo("en-Us"))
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
                                            Dim x As Double = Convert.ToDouble(.Vertical.Value, Globalization.CultureInfo.CurrentCulture)
                                            .Vertical.Value = Convert.ToString(x, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                        End If
                                    End If
                                End If
                            End With
                        End If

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
                            ' An enabled header/footer stamp loses the same content, colour, size
                            ' and page fields as a disabled one. The differences are that it keeps
                            ' HeaderFooterID and its existing Enable value.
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

                            ' Page-stamp position axes follow the date-stamp rule: disabled axes
                            ' lose Direction and Value, and enabled numeric values are rewritten
                            ' in en-US form.
                            With .PageStamp.PositionAdjust
                                If Not .Horizontal.IsEnable Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                                        If IsNumeric(.Horizontal.Value) Then
                                            Dim x As Double = Convert.ToDouble(.Horizontal.Value, Globalization.CultureInfo.CurrentCulture)
                                            .Horizontal.Value = Convert.ToString(x, Globalization.CultureInfo.GetCultureInfo("en-Us"))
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
                                            Dim x As Double = Convert.ToDouble(.Vertical.Value, Globalization.CultureInfo.CurrentCulture)
                                            .Vertical.Value = Convert.ToString(x, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                        End If
                                    End If

                                End If
                            End With

                        End If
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
                            ' Stamp position axes use the same per-axis rule as the date and page
                            ' stamps.
                            With .Stamp.PositionAdjust
                                If Not .Horizontal.IsEnable Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                                        If IsNumeric(.Horizontal.Value) Then
                                            Dim x As Double = Convert.ToDouble(.Horizontal.Value, Globalization.CultureInfo.CurrentCulture)
                                            .Horizontal.Value = Convert.ToString(x, Globalization.CultureInfo.GetCultureInfo("en-Us"))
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
                                            Dim x As Double = Convert.ToDouble(.Vertical.Value, Globalization.CultureInfo.CurrentCulture)
                                            .Vertical.Value = Convert.ToString(x, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                        End If
                                    End If
                                End If
                            End With
                            ' A fixed stamp keeps its Type and drops DownloadFileID. Any other
                            ' TypeSelect value, including Nothing, keeps DownloadFileID and drops
                            ' Type, so at most one of the two reaches the message.
                            If .Stamp.TypeSelect = "FixedStamp" Then
                                .Stamp.DownloadFileID = Nothing
                            Else
                                .Stamp.Type = Nothing
                            End If


                        End If

                    End With

                End If

                ' Only at this point is the pruned copy turned into XML under the caller's
                ' namespace, and the rest of the method edits the resulting string rather than the
                ' object. The Replace calls match only the exact self-closing form, so an empty
                ' element written any other way is not removed.
                Dim msg As String = CXmlSerializeUtility.GetSerializedXml(pgSend, GetType(DataObjectV71.Device.Address.CProgramKey), MessageNamespace)
                msg = msg.Replace("<FaxConfiguration />", "")
                msg = msg.Replace("<AttachmentFileSetting />", "")
                ' These text edits run only for keys with scan or communication enabled; other
                ' keys skip straight to the final replacements.
                If pgSend.IsEnableScanSetting OrElse pgSend.IsEnableCommunicationSetting Then

                    ' With communication enabled, the JobInfo element is rebuilt from scratch
                    ' using pg's JobName passed through ToSafeHtml, so only the job name is sent.
                    ' Without communication, JobInfo is passed to delTag instead.
                    If (pgSend.IsEnableCommunicationSetting) Then
                        'カンマが文字化けの原因なので一旦escape
                        msg = replaceTag(msg, "JobInfo", "<JobInfo><JobName>" & ToSafeHtml(pg.JobCommonConfiguration.JobInfo.JobName) & "</JobName></JobInfo>")
                    Else
                        msg = delTag(msg, "JobInfo")
                    End If


                    If (pgSend.IsEnableScanSetting) Then
                        ' For scan keys, each listed element name is passed to delTag, and several
                        ' empty elements are removed by exact text match. Without scan,
                        ' ScanConfiguration as a whole is passed to delTag.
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
                        msg = msg.Replace("<NegPosReverse />", "")
                        msg = msg.Replace("<NoImageAreaErase />", "")
                        ' An empty SizeCode element is removed only for automatic sizes. For a
                        ' manual size it is left in the text.
                        If pgSend.ScanConfiguration.OriginalSize.IsAutoInfo Then
                            msg = msg.Replace("<SizeCode />", "")
                        End If
                        msg = msg.Replace("<FeedDirection />", "")
                        msg = delTag(msg, "EncipherPdfSetting")
                        msg = delTag(msg, "Smime")
                    Else
                        msg = delTag(msg, "ScanConfiguration")
                    End If

                    If (pgSend.IsEnableCommunicationSetting) Then
                    End If
                End If


                ' The remaining edits run for every key, including those with neither scan nor
                ' communication enabled.
                msg = msg.Replace("<CertificationData />", "")
                ' IndexOf must return a position above zero, so SmimeSetting goes to delTag only
                ' when an empty CertSize element appears after the first character of the message.
                If (msg.IndexOf("<CertSize />") > 0) Then
                    msg = delTag(msg, "SmimeSetting")
                End If
                msg = msg.Replace("<NumberOfOriginal />", "")
                Return msg
            Catch ex As Exception
                ' Any exception from pruning, a Copy call, serialisation or the string edits is
                ' swallowed, and the caller receives an empty string rather than an exception.
                Return ""
            End Try

        End Function

    End Class

End Namespace
