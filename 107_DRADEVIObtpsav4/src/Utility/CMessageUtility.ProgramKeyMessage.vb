' Turns a program-key object into an XML message string. The work is done on the result of
' pg.Copy(): every send, fax and print sub-setting is blanked first. Only the parts that the
' chosen SendMode and the scan and communication flags call for are then put back from pg. Numeric
' text fields are rewritten in en-US number format before the copy goes through
' CXmlSerializeUtility.GetSerializedXml. The resulting text is then pruned with string replaces,
' replaceTag and delTag. Any exception along the way makes the function return an empty string.
#Region "Imports"

Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports System.Text.RegularExpressions

#End Region

Namespace Utility
Partial Public Class CMessageUtility
    ''' <summary>
    ''' MessageNamespace is passed straight to the serializer. The pg argument is only read: cleanup
    ''' happens on cpg, and pg is the source the kept settings are read back from.
    ''' </summary>
    Public Shared Function GetProgramKeyMessage(pg As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CProgramKey, ByVal MessageNamespace As String) As String

        ' Every Nothing assignment below targets cpg. Later steps still read pg to get back the
        ' values this clearing step removes.
        Dim cpg As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CProgramKey = pg.Copy()

        ' Most steps assume sub-objects such as FaxConfiguration, JobCommonConfiguration or
        ' ScanConfiguration.OriginalSize exist. If one is Nothing, the NullReferenceException
        ' lands in the Catch, and the caller gets "".
        Try

            'Send common.
            cpg.SendConfiguration.AddressInfo.AbbrNo = Nothing
            ' All address modes are blanked first, whatever the send mode, so the Select Case on
            ' SendMode below can restore exactly one of them.
            cpg.SendConfiguration.AddressInfo.BoxMode = Nothing
            cpg.SendConfiguration.AddressInfo.EmailMode = Nothing
            cpg.SendConfiguration.AddressInfo.FaxMode = Nothing
            cpg.SendConfiguration.AddressInfo.FtpServerMode = Nothing
            cpg.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
            cpg.SendConfiguration.AddressInfo.IfaxMode = Nothing
            cpg.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
            cpg.SendConfiguration.AddressInfo.SipFaxMode = Nothing
            cpg.SendConfiguration.AddressInfo.SmbMode = Nothing
            cpg.SendConfiguration.AddressInfo.SmimeData = Nothing
            cpg.SendConfiguration.AddressInfo.WebDavMode = Nothing
            cpg.SendConfiguration.NotificationMode = Nothing

            ' The four fax sections are dropped here. The SendMode cases and the communication
            ' block below put back only the ones that mode uses.
            cpg.FaxConfiguration.FaxCommonMode = Nothing
            cpg.FaxConfiguration.FaxSendMode = Nothing
            cpg.FaxConfiguration.IfaxMode = Nothing
            cpg.FaxConfiguration.NetworkFaxMode = Nothing

            ' These print sections are removed for every program key, and no later step restores
            ' them.
            cpg.PrintConfiguration.Finishing = Nothing
            cpg.PrintConfiguration.PrintCommon = Nothing
            cpg.PrintConfiguration.TextPrintInfo.Numbering = Nothing
            cpg.PrintConfiguration.TextPrintInfo.Overlay = Nothing
            cpg.PrintConfiguration.TextPrintInfo.TintBlockWatermark = Nothing
            cpg.PrintConfiguration.TextPrintInfo.Watermark = Nothing

            'Icon Data
            cpg.SendConfiguration.AddressInfo.PhotoData = Nothing
            ' The photo fields are cleared here, and PhotoData and PhotoSize are cleared again in
            ' the icon block further down.
            cpg.SendConfiguration.AddressInfo.PhotoEditFlag = Nothing
            cpg.SendConfiguration.AddressInfo.PhotoSize = Nothing
            ' SendMode was not among the cleared fields, so it still holds pg's value. For
            ' example, "Smb" restores only SmbMode, and all other address modes stay Nothing. A
            ' value matching no case, or "None", restores nothing.
            Select Case cpg.SendConfiguration.AddressInfo.SendMode
                Case "Email"
                    ' The address-mode cases assign pg's property as is, while the fax sections
                    ' below are taken through Copy().
                    cpg.SendConfiguration.AddressInfo.EmailMode = pg.SendConfiguration.AddressInfo.EmailMode
                Case "Smb"
                    cpg.SendConfiguration.AddressInfo.SmbMode = pg.SendConfiguration.AddressInfo.SmbMode
                Case "Box"
                    cpg.SendConfiguration.AddressInfo.BoxMode = pg.SendConfiguration.AddressInfo.BoxMode
                Case "Ifax"
                    cpg.SendConfiguration.AddressInfo.IfaxMode = pg.SendConfiguration.AddressInfo.IfaxMode
                    ' Ifax puts back the Ifax fax section only when pg has both FaxConfiguration
                    ' and IfaxMode. Without them, cpg keeps the Nothing set earlier.
                    If pg.FaxConfiguration IsNot Nothing AndAlso pg.FaxConfiguration.IfaxMode IsNot Nothing Then
                        cpg.FaxConfiguration.IfaxMode = pg.FaxConfiguration.IfaxMode.Copy()
                        If cpg.FaxConfiguration.IfaxMode.Capability IsNot Nothing Then
                            ' This flag is set on the copied capability object and only when a
                            ' Capability exists.
                            cpg.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                        End If
                        cpg.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                    End If
                Case "Fax"
                    cpg.SendConfiguration.AddressInfo.FaxMode = pg.SendConfiguration.AddressInfo.FaxMode
                    ' Plain Fax needs the common fax settings along with the fax address. It does
                    ' not restore NetworkFaxMode or IfaxMode.
                    cpg.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                Case "Ftp"
                    cpg.SendConfiguration.AddressInfo.FtpServerMode = pg.SendConfiguration.AddressInfo.FtpServerMode
                Case "WebDav"
                    cpg.SendConfiguration.AddressInfo.WebDavMode = pg.SendConfiguration.AddressInfo.WebDavMode
                Case "SipFax"
                    cpg.SendConfiguration.AddressInfo.SipFaxMode = pg.SendConfiguration.AddressInfo.SipFaxMode
                    ' The two network-fax modes each restore NetworkFaxMode and FaxCommonMode
                    ' independently. Each is copied only if pg actually has it, so one can come
                    ' back while the other stays Nothing.
                    If pg.FaxConfiguration IsNot Nothing AndAlso pg.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
                        cpg.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy()
                    End If
                    If pg.FaxConfiguration IsNot Nothing AndAlso pg.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                        cpg.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                    End If
                Case "IPAddressFax"
                    cpg.SendConfiguration.AddressInfo.IPAddressFaxMode = pg.SendConfiguration.AddressInfo.IPAddressFaxMode
                    If pg.FaxConfiguration IsNot Nothing AndAlso pg.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
                        cpg.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy()
                    End If
                    If pg.FaxConfiguration IsNot Nothing AndAlso pg.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                        cpg.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                    End If
                Case "Abbr"
                    cpg.SendConfiguration.AddressInfo.AbbrNo = pg.SendConfiguration.AddressInfo.AbbrNo
                Case "GroupAbbr"
                    cpg.SendConfiguration.AddressInfo.GroupAbbrNo = pg.SendConfiguration.AddressInfo.GroupAbbrNo
                Case "None"
                    'None
            End Select

            ' Notification settings only come back when communication settings are enabled.
            ' FaxSendMode returns for the fax-like modes and for None, Abbr and GroupAbbr. Email,
            ' Smb, Box, Ftp and WebDav leave it Nothing.
            If cpg.IsEnableCommunicationSetting Then
                cpg.SendConfiguration.NotificationMode = pg.SendConfiguration.NotificationMode.Copy
                Select Case cpg.SendConfiguration.AddressInfo.SendMode
                    Case "Fax", "Ifax", "SipFax", "None", "IPAddressFax", "Abbr", "GroupAbbr"
                        cpg.FaxConfiguration.FaxSendMode = pg.FaxConfiguration.FaxSendMode.Copy
                End Select
            End If

            ' InOutSide is removed only when its Enable is exactly an empty string. If Enable is
            ' Nothing, String.Empty.Equals(Nothing) is False, so the object is kept.
            If Not cpg.FaxConfiguration Is Nothing AndAlso
               Not cpg.FaxConfiguration.FaxCommonMode Is Nothing AndAlso
               Not cpg.FaxConfiguration.FaxCommonMode.InOutSide Is Nothing AndAlso
               String.Empty.Equals(cpg.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                cpg.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
            End If

            'Icon Data
            With cpg.SendConfiguration.AddressInfo
                ' This second icon-data pass also clears IconID and ImageType, which the first
                ' pass did not touch.
                .PhotoData = Nothing
                .PhotoSize = Nothing
                .IconID = Nothing
                .ImageType = Nothing
            End With

            'Send Setting or Group
            cpg.SendConfiguration.SendGroup = "Send"

            ' There are three outcomes. With neither flag set, print, scan and job-common data are
            ' all removed. With communication only, scan and print go, and job-common is stripped
            ' down to the JobInfo fields not listed. With scan enabled, whatever the communication
            ' flag, every section is kept and normalized.
            If Not cpg.IsEnableScanSetting And Not cpg.IsEnableCommunicationSetting Then
                cpg.PrintConfiguration = Nothing
                cpg.ScanConfiguration = Nothing
                cpg.JobCommonConfiguration = Nothing
            ElseIf cpg.IsEnableCommunicationSetting And Not cpg.IsEnableScanSetting Then
                cpg.PrintConfiguration = Nothing
                cpg.ScanConfiguration = Nothing
                cpg.JobCommonConfiguration.ColorInfo = Nothing
                cpg.JobCommonConfiguration.ImageAdjust = Nothing
                cpg.JobCommonConfiguration.JobInfo.BoxAttribute = Nothing
                cpg.JobCommonConfiguration.JobInfo.BoxID = Nothing
                cpg.JobCommonConfiguration.JobInfo.BoxJobIDList = Nothing
                cpg.JobCommonConfiguration.JobInfo.JobType = Nothing
                cpg.JobCommonConfiguration.JobInfo.LockJobInfo = Nothing
                cpg.JobCommonConfiguration.JobInfo.Password = Nothing
                cpg.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                cpg.JobCommonConfiguration.JobInfo.TrackInfo = Nothing
            ElseIf cpg.IsEnableScanSetting Then
                ' With auto size, all three size fields go. With a named size, only Dimension
                ' goes. With "Custom", FeedDirection goes and X and Y are kept but reformatted.
                With cpg.ScanConfiguration.OriginalSize
                    If .IsAutoInfo Then
                        .SizeCode = Nothing
                        .FeedDirection = Nothing
                        .Dimension = Nothing
                    ElseIf .SizeCode <> "Custom" Then
                        .Dimension = Nothing
                    Else
                        .FeedDirection = Nothing
                        ' Empty and non-numeric values are left untouched. Only text that
                        ' IsNumeric accepts is reparsed.
                        If Not String.IsNullOrEmpty(.Dimension.X) Then
                            If IsNumeric(.Dimension.X) Then
                                ' The text is parsed with the current culture and written back
                                ' with en-US. For example, under a culture with a decimal comma,
                                ' "210,5" becomes 210.5 and is written as "210.5".
                                Dim x As Double = Convert.ToDouble(.Dimension.X, Globalization.CultureInfo.CurrentCulture)
                                .Dimension.X = Convert.ToString(x, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If
                        If Not String.IsNullOrEmpty(.Dimension.Y) Then
                            If IsNumeric(.Dimension.Y) Then
                                Dim y As Double = Convert.ToDouble(.Dimension.Y, Globalization.CultureInfo.CurrentCulture)
                                .Dimension.Y = Convert.ToString(y, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If
                    End If
                End With
                With cpg.ScanConfiguration.OriginalErase
                    ' Each erase width gets the same culture normalization independently, so one
                    ' bad value does not stop the others.
                    If Not String.IsNullOrEmpty(.Center) Then
                        If IsNumeric(.Center) Then
                            Dim x As Double = Convert.ToDouble(.Center, Globalization.CultureInfo.CurrentCulture)
                            .Center = Convert.ToString(x, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        End If
                    End If
                    If Not String.IsNullOrEmpty(.Top) Then
                        If IsNumeric(.Top) Then
                            Dim x As Double = Convert.ToDouble(.Top, Globalization.CultureInfo.CurrentCulture)
                            .Top = Convert.ToString(x, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        End If
                    End If
                    If Not String.IsNullOrEmpty(.Bottom) Then
                        If IsNumeric(.Bottom) Then
                            Dim x As Double = Convert.ToDouble(.Bottom, Globalization.CultureInfo.CurrentCulture)
                            .Bottom = Convert.ToString(x, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        End If
                    End If
                    If Not String.IsNullOrEmpty(.Left) Then
                        If IsNumeric(.Left) Then
                            Dim x As Double = Convert.ToDouble(.Left, Globalization.CultureInfo.CurrentCulture)
                            .Left = Convert.ToString(x, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        End If
                    End If
                    If Not String.IsNullOrEmpty(.Right) Then
                        If IsNumeric(.Right) Then
                            Dim x As Double = Convert.ToDouble(.Right, Globalization.CultureInfo.CurrentCulture)
                            .Right = Convert.ToString(x, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        End If
                    End If
                End With
                ' The Bind value follows the same rule: it is rewritten only if it is non-empty
                ' and numeric.
                With cpg.ScanConfiguration.Bind
                    If Not String.IsNullOrEmpty(.Value) Then
                        If IsNumeric(.Value) Then
                            Dim x As Double = Convert.ToDouble(.Value, Globalization.CultureInfo.CurrentCulture)
                            .Value = Convert.ToString(x, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        End If
                    End If
                End With

                ' Each stamp follows the same pattern. A disabled stamp gets an explicit Enable
                ' literal and loses its details. An enabled stamp keeps its settings, but a
                ' disabled position axis is cleared and an enabled one is normalized.
                With cpg.PrintConfiguration.TextPrintInfo
                    If Not .DateStamp.IsEnable Then
                        With .DateStamp
                            ' Date, page and plain stamps are switched off with "false", while the
                            ' header/footer stamp uses "Off".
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
                        ' CharacterSize is cleared even when the date stamp stays enabled.
                        .DateStamp.CharacterSize = Nothing
                        With .DateStamp.PositionAdjust
                            ' Each axis is handled on its own. For example, a disabled Horizontal
                            ' with an enabled Vertical clears Horizontal's Direction and Value and
                            ' reformats only Vertical.Value.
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
                        ' An enabled header/footer stamp keeps only Enable and HeaderFooterID. All
                        ' its other detail fields are cleared just as in the disabled case.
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
                        ' Only one stamp source survives. "FixedStamp" keeps Type and drops
                        ' DownloadFileID, and any other TypeSelect keeps DownloadFileID and drops
                        ' Type.
                        If .Stamp.TypeSelect = "FixedStamp" Then
                            .Stamp.DownloadFileID = Nothing
                        Else
                            .Stamp.Type = Nothing
                        End If
                    End If
                End With
            End If

            ' Serialization runs on the pruned copy. Everything below edits the XML as plain text
            ' rather than as objects.
            Dim message As String = CXmlSerializeUtility.GetSerializedXml(cpg, GetType(DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CProgramKey), MessageNamespace)
            ' Only the exact self-closing form is removed, so a FaxConfiguration element that
            ' still has content stays in the message.
            message = message.Replace("<FaxConfiguration />", "")
            If cpg.IsEnableScanSetting OrElse cpg.IsEnableCommunicationSetting Then
                If cpg.IsEnableCommunicationSetting Then
                    ' With communication enabled, replaceTag receives a JobInfo element holding
                    ' only JobName. JobName is read from pg and passed through ToSafeHtml before
                    ' it is concatenated into the XML text.
                    message = replaceTag(message, "JobInfo", "<JobInfo>" + _
                    "<JobName>" + ToSafeHtml(pg.JobCommonConfiguration.JobInfo.JobName) + "</JobName>" + _
                    "</JobInfo>")
                Else
                    ' Scan-only messages have delTag remove JobInfo altogether.
                    message = delTag(message, "JobInfo")
                End If
                If cpg.IsEnableScanSetting Then
                    ' These tag names are removed from scan-enabled messages through delTag. The
                    ' empty NegPosReverse, NoImageAreaErase and FeedDirection elements are removed
                    ' by exact-text replace.
                    message = delTag(message, "Brightness")
                    message = delTag(message, "Contrast")
                    message = delTag(message, "Saturation")
                    message = delTag(message, "Red")
                    message = delTag(message, "Green")
                    message = delTag(message, "Blue")
                    message = delTag(message, "Hue")
                    message = delTag(message, "Balance")
                    message = delTag(message, "Thick")
                    message = message.Replace("<NegPosReverse />", "")
                    message = message.Replace("<NoImageAreaErase />", "")
                    ' The empty SizeCode element is removed only for auto size, which is the case
                    ' where SizeCode was cleared above.
                    If cpg.ScanConfiguration.OriginalSize.IsAutoInfo Then
                        message = message.Replace("<SizeCode />", "")
                    End If
                    message = message.Replace("<FeedDirection />", "")
                    message = delTag(message, "EncipherPdfSetting")
                    message = delTag(message, "Smime")
                Else
                    ' With communication on and scan off, the ScanConfiguration tag is handed to
                    ' delTag. The copy's ScanConfiguration was already set to Nothing earlier.
                    message = delTag(message, "ScanConfiguration")
                End If
                If cpg.IsEnableCommunicationSetting Then
                End If
            End If
            ' These last cleanups run for every message, whatever the flags.
            message = message.Replace("<CertificationData />", "")
            ' An empty CertSize found past position 0 makes delTag drop the whole SmimeSetting
            ' tag. A match at index 0 would not count.
            If message.IndexOf("<CertSize />") > 0 Then
                message = delTag(message, "SmimeSetting")
            End If
            message = message.Replace("<NumberOfOriginal />", "")

            Return message

        Catch ex As Exception
            ' Any failure, whether a missing sub-object, a conversion or serialization error,
            ' produces "". An empty string is therefore the only failure signal the caller
            ' receives.
            Return ""
        Finally

        End Try

    End Function

End Class
End Namespace
