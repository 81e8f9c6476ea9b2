' Turns a program key into the XML message text that is sent. It works on a copy of the key: first
' it clears every send-mode, fax and print sub-setting, then puts back only the parts that match
' the address SendMode. Next it prunes the print, scan and job sections according to
' IsEnableScanSetting and IsEnableCommunicationSetting. Numeric text fields are rewritten from the
' current culture into en-US notation. After CXmlSerializeUtility serializes the copy, string
' edits with Replace, delTag and replaceTag strip empty or unwanted elements and rebuild JobInfo
' to hold only the escaped job name. Any exception along the way makes the result an empty string.
Option Strict Off
Option Explicit On

Imports System
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.IO.Compression
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataConvertV50
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device

Namespace Utility
    Partial Public Class CMessageUtility

    
    #Region "Utility"

        ''' <summary>
        ''' Returns the serialized XML of a pruned copy of pg, placed in MessageNamespace. The
        ''' result is an empty string if any step throws. Values are read back from pg whenever a
        ''' cleared sub-setting on the copy has to be restored.
        ''' </summary>
        Public Shared Function GetProgramKeyMessage(ByVal pg As Device.Address.CProgramKey, ByVal MessageNamespace As String) As String

            ' Every assignment below targets the object returned by Copy. pg is only read, as the
            ' source for the sub-settings that are put back after the bulk clearing.
            Dim newProgramKey As Device.Address.CProgramKey = pg.Copy()

            ' Many steps below dereference nested objects without checks, such as
            ' SendConfiguration.AddressInfo, FaxConfiguration and ScanConfiguration.OriginalSize.
            ' A Nothing at any of them raises an exception, and the Catch turns that into an empty
            ' result.
            Try
                ' Clears every mode-specific and print sub-setting so that the Select Case below
                ' can restore exactly one address mode. Everything not restored later leaves the
                ' copy as Nothing.
                newProgramKey.SendConfiguration.AddressInfo.AbbrNo = Nothing
                newProgramKey.SendConfiguration.AddressInfo.BoxMode = Nothing
                newProgramKey.SendConfiguration.AddressInfo.EmailMode = Nothing
                newProgramKey.SendConfiguration.AddressInfo.FaxMode = Nothing
                newProgramKey.SendConfiguration.AddressInfo.FtpServerMode = Nothing
                newProgramKey.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
                newProgramKey.SendConfiguration.AddressInfo.IfaxMode = Nothing
                newProgramKey.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
                newProgramKey.SendConfiguration.AddressInfo.SipFaxMode = Nothing
                newProgramKey.SendConfiguration.AddressInfo.SmbMode = Nothing
                newProgramKey.SendConfiguration.AddressInfo.SmimeData = Nothing
                newProgramKey.SendConfiguration.AddressInfo.WebDavMode = Nothing
                newProgramKey.SendConfiguration.NotificationMode = Nothing
                newProgramKey.FaxConfiguration.FaxCommonMode = Nothing
                newProgramKey.FaxConfiguration.FaxSendMode = Nothing
                newProgramKey.FaxConfiguration.IfaxMode = Nothing
                newProgramKey.FaxConfiguration.NetworkFaxMode = Nothing
                newProgramKey.PrintConfiguration.Finishing = Nothing
                newProgramKey.PrintConfiguration.PrintCommon = Nothing
                newProgramKey.PrintConfiguration.TextPrintInfo.Numbering = Nothing
                newProgramKey.PrintConfiguration.TextPrintInfo.Overlay = Nothing
                newProgramKey.PrintConfiguration.TextPrintInfo.TintBlockWatermark = Nothing
                newProgramKey.PrintConfiguration.TextPrintInfo.Watermark = Nothing
                newProgramKey.SendConfiguration.AddressInfo.PhotoData = Nothing
                newProgramKey.SendConfiguration.AddressInfo.PhotoEditFlag = Nothing
                newProgramKey.SendConfiguration.AddressInfo.PhotoSize = Nothing

                '新しくEmail,Smb,Box,IFax,Fax,SipFax,FTP追加時の処理(設定送信モードのみ)
                Select Case newProgramKey.SendConfiguration.AddressInfo.SendMode


                    ' Each case restores only the AddressInfo mode object named by SendMode, taken
                    ' from pg. A SendMode value not listed here, or "None", leaves all address
                    ' modes cleared.
                    Case "Email"
                        newProgramKey.SendConfiguration.AddressInfo.EmailMode = pg.SendConfiguration.AddressInfo.EmailMode

                    Case "Smb"
                        newProgramKey.SendConfiguration.AddressInfo.SmbMode = pg.SendConfiguration.AddressInfo.SmbMode


                    Case "Box"
                        newProgramKey.SendConfiguration.AddressInfo.BoxMode = pg.SendConfiguration.AddressInfo.BoxMode

                    ' Internet fax also restores the fax IfaxMode and FaxCommonMode, but only when
                    ' pg has both FaxConfiguration and IfaxMode. The copied capability is always
                    ' flagged as Ifax-capable, whatever pg held.
                    Case "Ifax"
                        newProgramKey.SendConfiguration.AddressInfo.IfaxMode = pg.SendConfiguration.AddressInfo.IfaxMode
                        If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.IfaxMode Is Nothing Then

                            newProgramKey.FaxConfiguration.IfaxMode = pg.FaxConfiguration.IfaxMode.Copy()
                            If Not newProgramKey.FaxConfiguration.IfaxMode.Capability Is Nothing Then
                                newProgramKey.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                            End If
                            newProgramKey.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                        End If

                    ' This branch copies FaxCommonMode without a null check.
                    ' pg.FaxConfiguration.FaxCommonMode must therefore exist for a "Fax" key, or
                    ' the method returns an empty string.
                    Case "Fax"
                        newProgramKey.SendConfiguration.AddressInfo.FaxMode = pg.SendConfiguration.AddressInfo.FaxMode
                        newProgramKey.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()

                    Case "Ftp"
                        newProgramKey.SendConfiguration.AddressInfo.FtpServerMode = pg.SendConfiguration.AddressInfo.FtpServerMode


                    Case "WebDav"
                        newProgramKey.SendConfiguration.AddressInfo.WebDavMode = pg.SendConfiguration.AddressInfo.WebDavMode

                    ' NetworkFaxMode and FaxCommonMode are guarded separately, so either can be
                    ' restored without the other. The IPAddressFax case below follows the same
                    ' pattern.
                    Case "SipFax"
                        newProgramKey.SendConfiguration.AddressInfo.SipFaxMode = pg.SendConfiguration.AddressInfo.SipFaxMode
                        If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.NetworkFaxMode Is Nothing Then

                            newProgramKey.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy()

                        End If
                        If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.FaxCommonMode Is Nothing Then
                            newProgramKey.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()

                        End If

                    Case "IPAddressFax"
                        newProgramKey.SendConfiguration.AddressInfo.IPAddressFaxMode = pg.SendConfiguration.AddressInfo.IPAddressFaxMode

                        If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.NetworkFaxMode Is Nothing Then
                            newProgramKey.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy()
                        End If

                        If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.FaxCommonMode Is Nothing Then
                            newProgramKey.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                        End If

                    ' Abbreviated-number and group-number destinations keep only their number
                    ' fields. No fax sub-settings are restored for them here.
                    Case "Abbr"
                        newProgramKey.SendConfiguration.AddressInfo.AbbrNo = pg.SendConfiguration.AddressInfo.AbbrNo

                    Case "GroupAbbr"

                        newProgramKey.SendConfiguration.AddressInfo.GroupAbbrNo = pg.SendConfiguration.AddressInfo.GroupAbbrNo

                    ' For "None", nothing is restored in this step. FaxSendMode can still be
                    ' restored by the communication block that follows.
                    Case "None"

                End Select

                ' Notification and fax-send settings are restored only when communication settings
                ' are enabled. Both Copy calls assume the matching object in pg is not Nothing.
                If newProgramKey.IsEnableCommunicationSetting = True Then

                    newProgramKey.SendConfiguration.NotificationMode = pg.SendConfiguration.NotificationMode.Copy()

                    ' The listed modes include "None" and the number-based destinations as well as
                    ' the fax modes. For Email, Smb, Box, Ftp and WebDav, FaxSendMode stays
                    ' cleared.
                    Select Case newProgramKey.SendConfiguration.AddressInfo.SendMode
                        'FAX系モードの送信時のみ残す。
                        Case "Fax", "Ifax", "SipFax", "None", "IPAddressFax", "Abbr", "GroupAbbr"
                            newProgramKey.FaxConfiguration.FaxSendMode = pg.FaxConfiguration.FaxSendMode.Copy()
                    End Select

                End If

                ' Each link of the chain is checked before InOutSide.Enable is read, so a missing
                ' FaxConfiguration or FaxCommonMode simply skips this step. Only an InOutSide
                ' whose Enable is an empty string is removed.
                If (Not newProgramKey.FaxConfiguration Is Nothing) AndAlso (Not newProgramKey.FaxConfiguration.FaxCommonMode Is Nothing) AndAlso _
                    (Not newProgramKey.FaxConfiguration.FaxCommonMode.InOutSide Is Nothing) AndAlso (String.Empty.Equals(newProgramKey.FaxConfiguration.FaxCommonMode.InOutSide.Enable)) Then
                    '空Stringの場合
                    newProgramKey.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                End If
                ' These photo and icon fields are cleared after the mode branch, so none of the
                ' restored values above can bring them back. IconID and ImageType are cleared only
                ' here.
                With newProgramKey.SendConfiguration.AddressInfo
                    .PhotoData = Nothing
                    .PhotoSize = Nothing
                    .IconID = Nothing
                    .ImageType = Nothing
                End With

                ' The send group is forced to "Send" for every key, whatever value pg held.
                newProgramKey.SendConfiguration.SendGroup = "Send"

                ' Three exclusive cases follow. With neither setting enabled, the print, scan and
                ' common job sections are dropped entirely. With communication only, scan data is
                ' stripped but JobCommonConfiguration is kept. With scan enabled, whether or not
                ' communication is enabled too, the scan and print sub-settings are normalized.
                ' The non-short-circuit And is harmless here because both operands are plain
                ' flags.
                If Not newProgramKey.IsEnableScanSetting And Not newProgramKey.IsEnableCommunicationSetting Then
                    'スキャンStatusSoftWareでも通信StatusSoftWareでもない場合

                    newProgramKey.PrintConfiguration = Nothing
                    newProgramKey.ScanConfiguration = Nothing
                    newProgramKey.JobCommonConfiguration = Nothing

                ElseIf newProgramKey.IsEnableCommunicationSetting And Not newProgramKey.IsEnableScanSetting Then
                    '通信StatusSoftWareの場合

                    newProgramKey.PrintConfiguration = Nothing
                    ' Communication-only keys keep JobCommonConfiguration and its JobInfo object,
                    ' but every scan-related field inside it is cleared. The JobInfo element is
                    ' later rebuilt from pg's JobName anyway.
                    newProgramKey.ScanConfiguration = Nothing
                    'Scan設定削除
                    newProgramKey.JobCommonConfiguration.ColorInfo = Nothing
                    newProgramKey.JobCommonConfiguration.ImageAdjust = Nothing
                    newProgramKey.JobCommonConfiguration.JobInfo.BoxAttribute = Nothing
                    newProgramKey.JobCommonConfiguration.JobInfo.BoxID = Nothing
                    newProgramKey.JobCommonConfiguration.JobInfo.BoxJobIDList = Nothing
                    newProgramKey.JobCommonConfiguration.JobInfo.JobType = Nothing
                    newProgramKey.JobCommonConfiguration.JobInfo.LockJobInfo = Nothing
                    newProgramKey.JobCommonConfiguration.JobInfo.Password = Nothing
                    newProgramKey.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                    newProgramKey.JobCommonConfiguration.JobInfo.TrackInfo = Nothing

                ElseIf newProgramKey.IsEnableScanSetting Then
                    'スキャンStatusSoftWareの場合

                    'OriginalSize.SizeCodeがAuto系の場合その下の項Remove
                    With newProgramKey.ScanConfiguration.OriginalSize

                        ' There are three size cases. Auto sizes drop all explicit size data. A
                        ' standard size keeps SizeCode and FeedDirection but drops Dimension.
                        ' "Custom" keeps only Dimension, with its numbers normalized.
                        If .IsAutoInfo Then
                            .SizeCode = Nothing
                            .FeedDirection = Nothing
                            .Dimension = Nothing

                        ElseIf .SizeCode <> "Custom" Then
                            .Dimension = Nothing

                        Else
                            .FeedDirection = Nothing
                            ' Dimension must exist for a Custom size. A value is rewritten only
                            ' when IsNumeric accepts it, so text that does not parse is left as it
                            ' was. For example, under a culture that uses a comma decimal
                            ' separator, "210,5" parses to 210.5 and is written back as "210.5".
                            If Not String.IsNullOrEmpty(.Dimension.X) AndAlso IsNumeric(.Dimension.X) Then

                                Dim xdoubleValue As Double
                                xdoubleValue = Convert.ToDouble(.Dimension.X, Globalization.CultureInfo.CurrentCulture)
                                .Dimension.X = Convert.ToString(xdoubleValue, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            End If
                            If Not String.IsNullOrEmpty(.Dimension.Y) AndAlso IsNumeric(.Dimension.Y) Then
                                Dim ydoubleValue As Double
                                ydoubleValue = Convert.ToDouble(.Dimension.Y, Globalization.CultureInfo.CurrentCulture)
                                .Dimension.Y = Convert.ToString(ydoubleValue, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If
                    End With

                    '検索用PDF化設定指定Checkが無い場合、設定Valueを初期値にする
                    With newProgramKey.ScanConfiguration.SearchablePdf

                        ' When searchable PDF is off, its dependent options are dropped and Enable
                        ' is written explicitly as "Off". That way the flag is still present in
                        ' the message.
                        If Not .IsEnable Then
                            .SelectLanguage = Nothing
                            .DirectionCorrectionSetting = Nothing
                            .SearchablePdfAutoFileName = Nothing
                            .Enable = "Off"
                        End If

                    End With

                    ' The Office Open XML block is kept only for that file format. Within it, the
                    ' OCR language and direction options are dropped when OCR is off.
                    If newProgramKey.ScanConfiguration.FileFormat <> "OfficeOpenXml" Then
                        newProgramKey.ScanConfiguration.OfficeOpenXml = Nothing
                    Else
                        '検索可Officeファイル機能がFalseの場合、関連項目Remove
                        If Not newProgramKey.ScanConfiguration.OfficeOpenXml.IsOcrEnable Then

                            newProgramKey.ScanConfiguration.OfficeOpenXml.SelectLanguage = Nothing
                            newProgramKey.ScanConfiguration.OfficeOpenXml.DirectionCorrectionSetting = Nothing
                        End If
                    End If

                    ' Each erase margin is converted independently, using the same current-culture
                    ' to en-US rewrite as Dimension. Empty margins and margins that do not parse
                    ' are left untouched.
                    With newProgramKey.ScanConfiguration.OriginalErase
                        If Not String.IsNullOrEmpty(.Center) AndAlso IsNumeric(.Center) Then
                            Dim xdoubleValue As Double
                            xdoubleValue = Convert.ToDouble(.Center, Globalization.CultureInfo.CurrentCulture)
                            .Center = Convert.ToString(xdoubleValue, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        End If
                        If Not String.IsNullOrEmpty(.Top) AndAlso IsNumeric(.Top) Then
                            Dim ydoubleValue As Double
                            ydoubleValue = Convert.ToDouble(.Top, Globalization.CultureInfo.CurrentCulture)
                            .Top = Convert.ToString(ydoubleValue, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        End If
                        If Not String.IsNullOrEmpty(.Bottom) AndAlso IsNumeric(.Bottom) Then
                            Dim ydoubleValue As Double
                            ydoubleValue = Convert.ToDouble(.Bottom, Globalization.CultureInfo.CurrentCulture)
                            .Bottom = Convert.ToString(ydoubleValue, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        End If
                        If Not String.IsNullOrEmpty(.Left) AndAlso IsNumeric(.Left) Then
                            Dim ydoubleValue As Double
                            ydoubleValue = Convert.ToDouble(.Left, Globalization.CultureInfo.CurrentCulture)
                            .Left = Convert.ToString(ydoubleValue, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        End If
                        If Not String.IsNullOrEmpty(.Right) AndAlso IsNumeric(.Right) Then
                            Dim ydoubleValue As Double
                            ydoubleValue = Convert.ToDouble(.Right, Globalization.CultureInfo.CurrentCulture)
                            .Right = Convert.ToString(ydoubleValue, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        End If
                    End With

                    ' The binding margin value gets the same culture normalization as the erase
                    ' margins above.
                    With newProgramKey.ScanConfiguration.Bind

                        If Not String.IsNullOrEmpty(.Value) AndAlso IsNumeric(.Value) Then
                            Dim ydoubleValue As Double
                            ydoubleValue = Convert.ToDouble(.Value, Globalization.CultureInfo.CurrentCulture)
                            .Value = Convert.ToString(ydoubleValue, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        End If
                    End With

                    ' A PageUnit that is Nothing or has length zero is stored as Nothing, so the
                    ' two cases are treated the same way before serialization.
                    If newProgramKey.ScanConfiguration.PageUnit Is Nothing OrElse newProgramKey.ScanConfiguration.PageUnit.Length = 0 Then
                        newProgramKey.ScanConfiguration.PageUnit = Nothing
                    End If

                    ' Print text settings are normalized only on the scan-enabled path. Numbering,
                    ' Overlay, TintBlockWatermark and Watermark were already cleared at the start.
                    ' Each stamp below follows one pattern: when disabled, it is reduced to an
                    ' explicit Enable value; when enabled, its position offsets are pruned or
                    ' normalized.
                    With newProgramKey.PrintConfiguration.TextPrintInfo

                        ' A disabled date stamp keeps only Enable="false". An enabled one always
                        ' drops CharacterSize, and each offset axis is handled on its own.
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
                            .DateStamp.CharacterSize = Nothing
                            With .DateStamp.PositionAdjust
                                ' A disabled axis loses its Direction and Value. An enabled axis
                                ' keeps both, with Value rewritten in en-US notation when it is
                                ' numeric.
                                If Not .Horizontal.IsEnable Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    If Not String.IsNullOrEmpty(.Horizontal.Value) AndAlso IsNumeric(.Horizontal.Value) Then
                                        Dim ydoubleValue As Double
                                        ydoubleValue = Convert.ToDouble(.Horizontal.Value, Globalization.CultureInfo.CurrentCulture)
                                        .Horizontal.Value = Convert.ToString(ydoubleValue, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If

                                If Not .Vertical.IsEnable Then
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    If Not String.IsNullOrEmpty(.Vertical.Value) AndAlso IsNumeric(.Vertical.Value) Then
                                        Dim ydoubleValue As Double
                                        ydoubleValue = Convert.ToDouble(.Vertical.Value, Globalization.CultureInfo.CurrentCulture)
                                        .Vertical.Value = Convert.ToString(ydoubleValue, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If
                            End With
                        End If
                        '頂部邊緣　底部邊緣　スタンプ
                        If Not .HeaderFooterStamp.IsEnable Then
                            ' This stamp writes "Off" rather than "false" as its disabled value.
                            ' The literals differ per element and should be kept exactly as
                            ' written.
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
                            ' Even when the header/footer stamp is enabled, every field except
                            ' Enable and HeaderFooterID is cleared. The ID alone identifies the
                            ' stamp in the message.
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

                        'ページスタンプ
                        If Not .PageStamp.IsEnable Then
                            ' A disabled page stamp keeps only Enable="false". An enabled one
                            ' keeps all its fields and only has its offsets adjusted below.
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
                            ' This uses the same per-axis handling as the date stamp: disabled
                            ' axes lose Direction and Value, and enabled numeric values are
                            ' rewritten in en-US notation.
                            With .PageStamp.PositionAdjust
                                If Not .Horizontal.IsEnable Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    If Not String.IsNullOrEmpty(.Horizontal.Value) AndAlso IsNumeric(.Horizontal.Value) Then
                                        Dim ydoubleValue As Double
                                        ydoubleValue = Convert.ToDouble(.Horizontal.Value, Globalization.CultureInfo.CurrentCulture)
                                        .Horizontal.Value = Convert.ToString(ydoubleValue, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If

                                If Not .Vertical.IsEnable Then
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    If Not String.IsNullOrEmpty(.Vertical.Value) AndAlso IsNumeric(.Vertical.Value) Then
                                        Dim ydoubleValue As Double
                                        ydoubleValue = Convert.ToDouble(.Vertical.Value, Globalization.CultureInfo.CurrentCulture)
                                        .Vertical.Value = Convert.ToString(ydoubleValue, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If
                            End With
                        End If


                        ' A disabled stamp keeps only Enable="false". An enabled one has its
                        ' offsets adjusted, then keeps only the field its TypeSelect refers to.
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
                            ' This applies the per-axis offset handling used for the date and page
                            ' stamps to the general stamp.
                            With .Stamp.PositionAdjust
                                If Not .Horizontal.IsEnable Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    If Not String.IsNullOrEmpty(.Horizontal.Value) AndAlso IsNumeric(.Horizontal.Value) Then
                                        Dim ydoubleValue As Double
                                        ydoubleValue = Convert.ToDouble(.Horizontal.Value, Globalization.CultureInfo.CurrentCulture)
                                        .Horizontal.Value = Convert.ToString(ydoubleValue, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If

                                If Not .Vertical.IsEnable Then
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    If Not String.IsNullOrEmpty(.Vertical.Value) AndAlso IsNumeric(.Vertical.Value) Then
                                        Dim ydoubleValue As Double
                                        ydoubleValue = Convert.ToDouble(.Vertical.Value, Globalization.CultureInfo.CurrentCulture)
                                        .Vertical.Value = Convert.ToString(ydoubleValue, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                    End If
                                End If
                            End With

                            ' "FixedStamp" keeps Type and drops the downloaded file ID. Any other
                            ' TypeSelect value keeps DownloadFileID and drops Type.
                            If .Stamp.TypeSelect = "FixedStamp" Then
                                .Stamp.DownloadFileID = Nothing
                            Else
                                .Stamp.Type = Nothing
                            End If
                        End If
                    End With
                End If

                ' From here on, the message is edited as a string. Serialization must happen after
                ' all object-level pruning, because later steps match literal element text in this
                ' output.
                Dim retval As String = CXmlSerializeUtility.GetSerializedXml(newProgramKey, GetType(Device.Address.CProgramKey), MessageNamespace)
                ' These self-closing empty elements are removed by exact text match. The same
                ' element written with attributes or with a separate closing tag would not match.
                retval = retval.Replace("<FaxConfiguration />", "")
                retval = retval.Replace("<AttachmentFileSetting />", "")

                ' These tag edits run only when at least one setting is enabled. When neither is
                ' enabled, the key goes out with only the plain replacements below.
                If newProgramKey.IsEnableScanSetting OrElse newProgramKey.IsEnableCommunicationSetting Then
                    '「JobInfo」情報を追加する
                    If newProgramKey.IsEnableCommunicationSetting Then
                        ' The JobInfo element is replaced with one that holds only the job name.
                        ' The name is taken from pg, not the copy, and is escaped by ToSafeHtml
                        ' before it is inserted into the XML. This needs
                        ' pg.JobCommonConfiguration.JobInfo to exist.
                        retval = replaceTag(retval, "JobInfo", "<JobInfo><JobName>" + ToSafeHtml(pg.JobCommonConfiguration.JobInfo.JobName) + "</JobName></JobInfo>")
                    Else
                        ' When scan is enabled without communication, JobInfo is removed from the
                        ' message completely.
                        retval = delTag(retval, "JobInfo")
                    End If

                    If newProgramKey.IsEnableScanSetting Then
                        ' Image adjustment elements and a few empty scan elements are removed from
                        ' scan messages, together with the encrypted-PDF and S/MIME settings.
                        ' Because these are tag names, any element with these names anywhere in
                        ' the message is affected, not only those under ScanConfiguration.
                        retval = delTag(retval, "Brightness")
                        retval = delTag(retval, "Contrast")
                        retval = delTag(retval, "Saturation")
                        retval = delTag(retval, "Red")
                        retval = delTag(retval, "Green")
                        retval = delTag(retval, "Blue")
                        retval = delTag(retval, "Hue")
                        retval = delTag(retval, "MonochromeDensity")
                        retval = delTag(retval, "Balance")
                        retval = delTag(retval, "Thick")
                        retval = retval.Replace("<NegPosReverse />", "")
                        retval = retval.Replace("<NoImageAreaErase />", "")

                        ' An empty SizeCode is removed only for auto sizes, matching the
                        ' object-level clearing above. An empty FeedDirection is removed in every
                        ' scan message.
                        If newProgramKey.ScanConfiguration.OriginalSize.IsAutoInfo Then
                            retval = retval.Replace("<SizeCode />", "")
                        End If

                        retval = retval.Replace("<FeedDirection />", "")
                        retval = delTag(retval, "EncipherPdfSetting")
                        retval = delTag(retval, "Smime")
                    Else
                        ' On the communication-only path, ScanConfiguration was already set to
                        ' Nothing. This removes any ScanConfiguration element that serialization
                        ' may still have written.
                        retval = delTag(retval, "ScanConfiguration")
                    End If

                    If newProgramKey.IsEnableCommunicationSetting Then
                    End If
                End If
                ' An empty CertificationData element is removed from every message. An empty
                ' CertSize element causes the whole SmimeSetting element to be removed.
                retval = retval.Replace("<CertificationData />", "")
                If retval.IndexOf("<CertSize />") > 0 Then
                    retval = delTag(retval, "SmimeSetting")
                End If

                ' An empty NumberOfOriginal element is removed from every message just before it
                ' is returned.
                retval = retval.Replace("<NumberOfOriginal />", "")
                Return retval
            Catch ex As Exception
                ' Any exception from the pruning, the serialization or the string edits is turned
                ' into an empty string. Callers cannot tell a failure from an empty message except
                ' by that value.
                Return ""
            Finally
            End Try
        End Function
     #End Region

    End Class
End Namespace
