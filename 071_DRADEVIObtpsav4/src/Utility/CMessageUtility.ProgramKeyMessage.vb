' Builds the XML message text for a device program key from a CProgramKey. A working copy of the
' input is cleared of most settings. Selected address and fax settings are then restored from the
' input according to the send mode, and scan and print values are normalized. The copy is
' serialized, and empty or unwanted elements are cut from the XML text by plain string replacement
' and by the delTag and replaceTag helpers. The input pg is read again throughout as the source of
' the values to restore. Any exception returns an empty string instead of XML.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV422

Namespace Utility
Partial Public Class CMessageUtility

#Region "Model Convert"
    '' Default.xmlからプログラムキーへ変換する際に使用

    Public Shared Function GetProgramKeyMessage(ByVal pg As DataObjectV422.Device.Address.CProgramKey, ByVal MessageNamespace As String) As String
        ' All edits go to the object returned by pg.Copy(), while pg stays the source that members
        ' are copied back from below. The clearing must therefore run before the restore steps, or
        ' restored values would be wiped again.
        Dim ProgramKey As DataObjectV422.Device.Address.CProgramKey = pg.Copy()
        ' Anything thrown in this block ends in the Catch and yields an empty string. This
        ' includes a NullReferenceException when a nested configuration object used below is
        ' Nothing, so callers must treat an empty string as failure.
        Try
            ' Clears every per-destination address mode, plus notification, fax and print
            ' sub-settings. The Select Case on SendMode below puts back only the one that matches
            ' the chosen destination.
            ProgramKey.SendConfiguration.AddressInfo.AbbrNo = Nothing
            ProgramKey.SendConfiguration.AddressInfo.BoxMode = Nothing
            ProgramKey.SendConfiguration.AddressInfo.EmailMode = Nothing
            ProgramKey.SendConfiguration.AddressInfo.FaxMode = Nothing
            ProgramKey.SendConfiguration.AddressInfo.FtpServerMode = Nothing
            ProgramKey.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
            ProgramKey.SendConfiguration.AddressInfo.IfaxMode = Nothing
            ProgramKey.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
            ProgramKey.SendConfiguration.AddressInfo.SipFaxMode = Nothing
            ProgramKey.SendConfiguration.AddressInfo.SmbMode = Nothing
            ProgramKey.SendConfiguration.AddressInfo.SmimeData = Nothing
            ProgramKey.SendConfiguration.AddressInfo.WebDavMode = Nothing
            ProgramKey.SendConfiguration.NotificationMode = Nothing
            ProgramKey.FaxConfiguration.FaxCommonMode = Nothing
            ProgramKey.FaxConfiguration.FaxSendMode = Nothing
            ProgramKey.FaxConfiguration.IfaxMode = Nothing
            ProgramKey.FaxConfiguration.NetworkFaxMode = Nothing
            ProgramKey.PrintConfiguration.Finishing = Nothing
            ProgramKey.PrintConfiguration.PrintCommon = Nothing
            ProgramKey.PrintConfiguration.TextPrintInfo.Numbering = Nothing
            ProgramKey.PrintConfiguration.TextPrintInfo.Overlay = Nothing
            ProgramKey.PrintConfiguration.TextPrintInfo.TintBlockWatermark = Nothing
            ProgramKey.PrintConfiguration.TextPrintInfo.Watermark = Nothing

            '' Default.xmlで利用されておらず、且つプログラムキーで利用されるデータを初期化
            ProgramKey.SendConfiguration.AddressInfo.PhotoData = Nothing
            ' PhotoEditFlag is numeric, so it is reset to 0 rather than to Nothing.
            ProgramKey.SendConfiguration.AddressInfo.PhotoEditFlag = 0
            ProgramKey.SendConfiguration.AddressInfo.PhotoSize = Nothing

            '' 一部の送信項目については、初期化処理を行わない
            Select Case ProgramKey.SendConfiguration.AddressInfo.SendMode
                Case "Email"
                    ProgramKey.SendConfiguration.AddressInfo.EmailMode = pg.SendConfiguration.AddressInfo.EmailMode
                Case "Smb"
                    ProgramKey.SendConfiguration.AddressInfo.SmbMode = pg.SendConfiguration.AddressInfo.SmbMode
                Case "Box"
                    ProgramKey.SendConfiguration.AddressInfo.BoxMode = pg.SendConfiguration.AddressInfo.BoxMode
                Case "Ifax"
                    ProgramKey.SendConfiguration.AddressInfo.IfaxMode = pg.SendConfiguration.AddressInfo.IfaxMode

                    ' Ifax fax settings come back only when pg has both a FaxConfiguration and its
                    ' IfaxMode. In that case the copy's Capability, if present, is flagged as
                    ' Ifax-capable, and FaxCommonMode is copied as well.
                    If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.IfaxMode Is Nothing Then
                        ProgramKey.FaxConfiguration.IfaxMode = pg.FaxConfiguration.IfaxMode.Copy()
                        If Not ProgramKey.FaxConfiguration.IfaxMode.Capability Is Nothing Then
                            ProgramKey.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                        End If
                        ProgramKey.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                    End If
                ' Fax requires pg.FaxConfiguration and its FaxCommonMode to be set. If either is
                ' Nothing, the Copy call throws and the function returns an empty string.
                Case "Fax"
                    ProgramKey.SendConfiguration.AddressInfo.FaxMode = pg.SendConfiguration.AddressInfo.FaxMode
                    ProgramKey.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                Case "Ftp"
                    ProgramKey.SendConfiguration.AddressInfo.FtpServerMode = pg.SendConfiguration.AddressInfo.FtpServerMode
                Case "WebDav"
                    ProgramKey.SendConfiguration.AddressInfo.WebDavMode = pg.SendConfiguration.AddressInfo.WebDavMode
                Case "SipFax"
                    ProgramKey.SendConfiguration.AddressInfo.SipFaxMode = pg.SendConfiguration.AddressInfo.SipFaxMode

                    ' SipFax and IPAddressFax restore NetworkFaxMode and FaxCommonMode each under
                    ' its own null check, so either one can come back without the other.
                    If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.NetworkFaxMode Is Nothing Then
                        ProgramKey.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy()
                    End If
                    If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.FaxCommonMode Is Nothing Then
                        ProgramKey.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                    End If
                Case "IPAddressFax"
                    ProgramKey.SendConfiguration.AddressInfo.IPAddressFaxMode = pg.SendConfiguration.AddressInfo.IPAddressFaxMode

                    If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.NetworkFaxMode Is Nothing Then
                        ProgramKey.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy()
                    End If
                    If Not pg.FaxConfiguration Is Nothing AndAlso Not pg.FaxConfiguration.FaxCommonMode Is Nothing Then
                        ProgramKey.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                    End If
                Case "Abbr"
                    ProgramKey.SendConfiguration.AddressInfo.AbbrNo = pg.SendConfiguration.AddressInfo.AbbrNo
                Case "GroupAbbr"
                    ProgramKey.SendConfiguration.AddressInfo.GroupAbbrNo = pg.SendConfiguration.AddressInfo.GroupAbbrNo
                Case "None"
                Case Else
            End Select
            ' NotificationMode is copied back only when communication settings are enabled, and
            ' pg.SendConfiguration.NotificationMode must then be set.
            If ProgramKey.IsEnableCommunicationSetting = True Then
                ProgramKey.SendConfiguration.NotificationMode = pg.SendConfiguration.NotificationMode.Copy()
                Select Case ProgramKey.SendConfiguration.AddressInfo.SendMode
                    ' FaxSendMode returns for the fax modes and also for None, Abbr and GroupAbbr.
                    ' In these cases pg.FaxConfiguration.FaxSendMode must exist or the Copy call
                    ' throws.
                    Case "Fax", "Ifax", "SipFax", "None", "IPAddressFax", "Abbr", "GroupAbbr"
                        ProgramKey.FaxConfiguration.FaxSendMode = pg.FaxConfiguration.FaxSendMode.Copy()
                End Select
            End If
            ' An InOutSide whose Enable is exactly an empty string is dropped. An Enable of
            ' Nothing does not satisfy String.Empty.Equals, so such an InOutSide is kept.
            If Not ProgramKey.FaxConfiguration Is Nothing AndAlso _
                Not ProgramKey.FaxConfiguration.FaxCommonMode Is Nothing AndAlso _
                Not ProgramKey.FaxConfiguration.FaxCommonMode.InOutSide Is Nothing AndAlso _
                String.Empty.Equals(ProgramKey.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                ProgramKey.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
            End If

            ' Photo, icon and image type data are cleared after the restore steps, so none of them
            ' reach the message whatever the send mode.
            With ProgramKey.SendConfiguration.AddressInfo
                .PhotoData = Nothing
                .PhotoSize = Nothing
                .IconID = Nothing
                .ImageType = Nothing

            End With

            '' グループ名を設定
            ProgramKey.SendConfiguration.SendGroup = "Send"

            ' Trims by which setting groups are enabled. With neither scan nor communication,
            ' print, scan and job common settings all go. With communication only, print and scan
            ' go and job common keeps what the clears below leave, such as JobInfo.JobName. With
            ' scan enabled, nothing is dropped here; the settings are normalized instead.
            If Not ProgramKey.IsEnableScanSetting And Not ProgramKey.IsEnableCommunicationSetting Then
                ProgramKey.PrintConfiguration = Nothing
                ProgramKey.ScanConfiguration = Nothing
                ProgramKey.JobCommonConfiguration = Nothing
            ElseIf ProgramKey.IsEnableCommunicationSetting And Not ProgramKey.IsEnableScanSetting Then
                ProgramKey.PrintConfiguration = Nothing
                ProgramKey.ScanConfiguration = Nothing
                ' A communication-only key must have JobCommonConfiguration and its JobInfo set,
                ' since these lines read them without checks.
                ProgramKey.JobCommonConfiguration.ColorInfo = Nothing
                ProgramKey.JobCommonConfiguration.ImageAdjust = Nothing
                ProgramKey.JobCommonConfiguration.JobInfo.BoxAttribute = Nothing
                ProgramKey.JobCommonConfiguration.JobInfo.BoxID = Nothing
                ProgramKey.JobCommonConfiguration.JobInfo.BoxJobIDList = Nothing
                ProgramKey.JobCommonConfiguration.JobInfo.JobType = Nothing
                ProgramKey.JobCommonConfiguration.JobInfo.LockJobInfo = Nothing
                ProgramKey.JobCommonConfiguration.JobInfo.Password = Nothing
                ProgramKey.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                ProgramKey.JobCommonConfiguration.JobInfo.TrackInfo = Nothing
            ElseIf ProgramKey.IsEnableScanSetting Then
                ' For OriginalSize, an automatic size drops size code, feed direction and
                ' dimension. A manual "Custom" size keeps only its dimension, rewritten in en-US
                ' form. Any other size code keeps SizeCode and FeedDirection but drops the
                ' dimension.
                With ProgramKey.ScanConfiguration.OriginalSize
                    If .IsAutoInfo Then
                        .SizeCode = Nothing
                        .FeedDirection = Nothing
                        .Dimension = Nothing
                    Else
                        Select Case .SizeCode
                            Case "Custom"
                                .FeedDirection = Nothing
                                Dim dX As Double
                                ' The value is parsed with the current culture and written back
                                ' with en-US, so a converted value carries a period as decimal
                                ' separator. Example: under a culture with comma decimals, "210,5"
                                ' becomes 210.5 and is stored as "210.5"; under en-US, "210.5" is
                                ' stored unchanged. Empty or non-numeric text is left as it is.
                                If Not String.IsNullOrEmpty(.Dimension.X) AndAlso IsNumeric(.Dimension.X) Then
                                    dX = Convert.ToDouble(.Dimension.X, System.Globalization.CultureInfo.CurrentCulture)
                                    .Dimension.X = Convert.ToString(dX, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                End If

                                Dim dY As Double
                                If Not String.IsNullOrEmpty(.Dimension.Y) AndAlso IsNumeric(.Dimension.Y) Then
                                    dY = Convert.ToDouble(.Dimension.Y, System.Globalization.CultureInfo.CurrentCulture)
                                    .Dimension.Y = Convert.ToString(dY, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            Case Else
                                ' Standard size codes need no dimension, so it is dropped.
                                .Dimension = Nothing
                        End Select
                    End If
                End With
                ' A disabled searchable PDF keeps only Enable, set to the string "Off".
                With ProgramKey.ScanConfiguration.SearchablePdf
                    If Not .IsEnable Then
                        .SelectLanguage = Nothing
                        .DirectionCorrectionSetting = Nothing
                        .Enable = "Off"
                    End If
                End With


                ' Each erase margin is normalized the same way as the custom dimensions. The
                ' fields are handled one at a time, so a non-numeric value in one leaves the
                ' others unaffected.
                With ProgramKey.ScanConfiguration.OriginalErase
                    Dim dCenter As Double
                    If Not String.IsNullOrEmpty(.Center) AndAlso IsNumeric(.Center) Then
                        dCenter = Convert.ToDouble(.Center, System.Globalization.CultureInfo.CurrentCulture)
                        .Center = Convert.ToString(dCenter, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    End If
                    Dim dTop As Double
                    If Not String.IsNullOrEmpty(.Top) AndAlso IsNumeric(.Top) Then
                        dTop = Convert.ToDouble(.Top, System.Globalization.CultureInfo.CurrentCulture)
                        .Top = Convert.ToString(dTop, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    End If
                    Dim dBottom As Double
                    If Not String.IsNullOrEmpty(.Bottom) AndAlso IsNumeric(.Bottom) Then
                        dBottom = Convert.ToDouble(.Bottom, System.Globalization.CultureInfo.CurrentCulture)
                        .Bottom = Convert.ToString(dBottom, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    End If
                    Dim dLeft As Double
                    If Not String.IsNullOrEmpty(.Left) AndAlso IsNumeric(.Left) Then
                        dLeft = Convert.ToDouble(.Left, System.Globalization.CultureInfo.CurrentCulture)
                        .Left = Convert.ToString(dLeft, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    End If
                    Dim dRight As Double
                    If Not String.IsNullOrEmpty(.Right) AndAlso IsNumeric(.Right) Then
                        dRight = Convert.ToDouble(.Right, System.Globalization.CultureInfo.CurrentCulture)
                        .Right = Convert.ToString(dRight, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    End If
                End With

                ' The binding value gets the same current-culture to en-US rewrite.
                With ProgramKey.ScanConfiguration.Bind
                    Dim dValue As Double
                    If Not String.IsNullOrEmpty(.Value) AndAlso IsNumeric(.Value) Then
                        dValue = Convert.ToDouble(.Value, System.Globalization.CultureInfo.CurrentCulture)
                        .Value = Convert.ToString(dValue, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    End If
                End With

                ' An empty PageUnit (Length 0) is replaced with Nothing, so an empty value and a
                ' missing one end up alike.
                If ProgramKey.ScanConfiguration.PageUnit Is Nothing OrElse ProgramKey.ScanConfiguration.PageUnit.Length = 0 Then
                    ProgramKey.ScanConfiguration.PageUnit = Nothing
                End If

                ' This branch reads PrintConfiguration.TextPrintInfo and each stamp object without
                ' checks, so all of them must exist. A disabled stamp is cut down to its Enable
                ' flag. DateStamp, PageStamp and Stamp are disabled with the string "false", while
                ' HeaderFooterStamp uses "Off".
                With ProgramKey.PrintConfiguration.TextPrintInfo
                    '' DateStamp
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
                        ' Even an enabled date stamp loses CharacterSize. Its horizontal and
                        ' vertical position adjustments are each kept only when enabled, with
                        ' Value rewritten in en-US form.
                        .DateStamp.CharacterSize = Nothing
                        With .DateStamp.PositionAdjust
                            '' Horizontal
                            If Not .Horizontal.IsEnable Then
                                With .Horizontal
                                    .Direction = Nothing
                                    .Value = Nothing
                                End With
                            Else
                                Dim d As Double
                                If Not String.IsNullOrEmpty(.Horizontal.Value) AndAlso IsNumeric(.Horizontal.Value) Then
                                    d = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.CurrentCulture)
                                    .Horizontal.Value = Convert.ToString(d, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            End If

                            '' Vertical
                            If Not .Vertical.IsEnable Then
                                With .Vertical
                                    .Direction = Nothing
                                    .Value = Nothing
                                End With
                            Else
                                Dim d As Double
                                If Not String.IsNullOrEmpty(.Vertical.Value) AndAlso IsNumeric(.Vertical.Value) Then
                                    d = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.CurrentCulture)
                                    .Vertical.Value = Convert.ToString(d, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            End If
                        End With
                    End If

                    '' HeaderFooterStamp
                    If Not .HeaderFooterStamp.IsEnable Then
                        ' A disabled header/footer stamp keeps only Enable, set to "Off".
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
                        ' An enabled header/footer stamp keeps only Enable and HeaderFooterID; its
                        ' text, color, size and info details are all cleared.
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

                    '' PageStamp
                    If Not .PageStamp.IsEnable Then
                        ' A disabled page stamp keeps only Enable, set to "false", and drops its
                        ' position, numbering and insertion options.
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
                        '' <PositionAdjust>
                        With .PageStamp.PositionAdjust
                            '' Horizontal
                            If Not .Horizontal.IsEnable Then
                                ' Page stamp position adjustment follows the date stamp rules. A
                                ' disabled axis loses Direction and Value; an enabled axis keeps
                                ' them, with Value in en-US form.
                                With .Horizontal
                                    .Direction = Nothing
                                    .Value = Nothing
                                End With
                            Else
                                Dim d As Double
                                If Not String.IsNullOrEmpty(.Horizontal.Value) AndAlso IsNumeric(.Horizontal.Value) Then
                                    d = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.CurrentCulture)
                                    .Horizontal.Value = Convert.ToString(d, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            End If

                            '' Vertical
                            If Not .Vertical.IsEnable Then
                                With .Vertical
                                    .Direction = Nothing
                                    .Value = Nothing
                                End With
                            Else
                                Dim d As Double
                                If Not String.IsNullOrEmpty(.Vertical.Value) AndAlso IsNumeric(.Vertical.Value) Then
                                    d = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.CurrentCulture)
                                    .Vertical.Value = Convert.ToString(d, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            End If
                        End With
                    End If

                    '' Stamp
                    If Not .Stamp.IsEnable Then
                        ' A disabled stamp keeps only Enable, set to "false", and drops its type,
                        ' file and placement details.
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
                        '' <PositionAdjust>
                        With .Stamp.PositionAdjust
                            '' Horizontal
                            If Not .Horizontal.IsEnable Then
                                With .Horizontal
                                    .Direction = Nothing
                                    .Value = Nothing
                                End With
                            Else
                                Dim d As Double
                                If Not String.IsNullOrEmpty(.Horizontal.Value) AndAlso IsNumeric(.Horizontal.Value) Then
                                    d = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.CurrentCulture)
                                    .Horizontal.Value = Convert.ToString(d, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            End If

                            '' Vertical
                            If Not .Vertical.IsEnable Then
                                With .Vertical
                                    .Direction = Nothing
                                    .Value = Nothing
                                End With
                            Else
                                Dim d As Double
                                If Not String.IsNullOrEmpty(.Vertical.Value) AndAlso IsNumeric(.Vertical.Value) Then
                                    d = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.CurrentCulture)
                                    .Vertical.Value = Convert.ToString(d, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            End If
                        End With

                        ' For an enabled stamp, TypeSelect decides which source survives.
                        ' "FixedStamp" keeps Type and clears DownloadFileID; any other value,
                        ' including Nothing, keeps DownloadFileID and clears Type.
                        If .Stamp.TypeSelect = "FixedStamp" Then
                            .Stamp.DownloadFileID = Nothing
                        Else
                            .Stamp.Type = Nothing
                        End If
                    End If
                End With
            End If

            ' Serializes the trimmed copy with the caller's namespace. Every step after this edits
            ' the XML text, not the object.
            Dim strXml As String = CXmlSerializeUtility.GetSerializedXml(ProgramKey, GetType(DataObjectV422.Device.Address.CProgramKey), MessageNamespace)

            '' Default.xmlからH26.09SPでは利用されていない小要素を省く
            '' Update 2014/02/10 小要素の中に値があっても出力しないように対応
            strXml = strXml.Replace("<FaxConfiguration />", "")
            ' String.Replace matches only this exact self-closing form, with one space before the
            ' slash, so an empty element written as an open and close tag pair is not removed by
            ' these replacements.
            strXml = strXml.Replace("<AttachmentFileSetting />", "")
            ' The JobInfo and scan tag edits run only when at least one setting group is enabled.
            ' When neither is, the job common, scan and print objects were already set to Nothing
            ' above.
            If ProgramKey.IsEnableScanSetting OrElse ProgramKey.IsEnableCommunicationSetting Then
                If ProgramKey.IsEnableCommunicationSetting Then
                    ' With communication enabled, the JobInfo element is passed to replaceTag
                    ' along with new markup that holds only JobName. JobName is taken from pg
                    ' rather than the copy and passed through ToSafeHtml first, so
                    ' pg.JobCommonConfiguration.JobInfo must be set.
                    strXml = replaceTag(strXml, "JobInfo", "<JobInfo><JobName>" & ToSafeHtml(pg.JobCommonConfiguration.JobInfo.JobName) & "</JobName></JobInfo>")
                Else
                    ' For scan-only keys, the JobInfo element is handed to delTag instead of being
                    ' rebuilt.
                    strXml = delTag(strXml, "JobInfo")
                End If
                If ProgramKey.IsEnableScanSetting Then
                    ' For scan-enabled keys, each of these image adjustment and security element
                    ' names is passed to delTag, and the listed empty elements are cut.
                    strXml = delTag(strXml, "Brightness")
                    strXml = delTag(strXml, "Contrast")
                    strXml = delTag(strXml, "Saturation")
                    strXml = delTag(strXml, "Red")
                    strXml = delTag(strXml, "Green")
                    strXml = delTag(strXml, "Blue")
                    strXml = delTag(strXml, "Hue")
                    strXml = delTag(strXml, "MonochromeDensity")
                    strXml = delTag(strXml, "Balance")
                    strXml = delTag(strXml, "Thick")
                    strXml = strXml.Replace("<NegPosReverse />", "")
                    strXml = strXml.Replace("<NoImageAreaErase />", "")
                    ' An empty SizeCode is cut only for an automatic original size, matching the
                    ' Nothing set for that case above. An empty FeedDirection is cut whatever the
                    ' size mode.
                    If ProgramKey.ScanConfiguration.OriginalSize.IsAutoInfo Then
                        strXml = strXml.Replace("<SizeCode />", "")
                    End If
                    strXml = strXml.Replace("<FeedDirection />", "")
                    strXml = delTag(strXml, "EncipherPdfSetting")
                    strXml = delTag(strXml, "Smime")
                Else
                    ' Communication-only keys hand the ScanConfiguration element to delTag; the
                    ' object was already set to Nothing before serialization.
                    strXml = delTag(strXml, "ScanConfiguration")
                End If
            End If
            ' This runs for every key regardless of which groups are enabled, as do the
            ' SmimeSetting and NumberOfOriginal steps below.
            strXml = strXml.Replace("<CertificationData />", "")

            '' Default.xmlから暗号化証明書情報が含まれている場合はスマイムを省く
            If strXml.IndexOf("<CertSize />") > 0 Then
                ' When the XML holds an empty CertSize element, the SmimeSetting element is passed
                ' to delTag.
                strXml = delTag(strXml, "SmimeSetting")
            End If
            strXml = strXml.Replace("<NumberOfOriginal />", "")
            Return strXml
        Catch ex As Exception
            ' Any failure returns an empty string; the exception is neither rethrown nor logged.
            Return ""
        Finally
        End Try
    End Function

#End Region

End Class
End Namespace
