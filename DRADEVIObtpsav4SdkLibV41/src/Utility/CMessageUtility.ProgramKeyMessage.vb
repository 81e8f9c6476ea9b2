' Builds an XML message string for a program key. It copies the input key and clears every
' optional address, fax and print section on the copy. It then restores from the original only the
' sections that the selected send mode and the enabled scan and communication flags call for.
' Numeric text fields are rewritten from the current culture to en-US number format. The copy is
' serialized through CXmlSerializeUtility, and empty or unwanted elements are then stripped from
' the XML text with Replace, replaceTag and delTag.
Option Strict Off
Imports System.Globalization
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace Utility
Partial Public Class CMessageUtility

#Region "KeyMessage"

    ''' <summary>
    ''' Returns the serialized XML for pg in the MessageNamespace namespace, or an empty string if
    ''' any step throws. The result depends on SendMode, IsEnableCommunicationSetting and
    ''' IsEnableScanSetting, and each of these must be set on pg before calling.
    ''' </summary>
    Public Shared Function GetProgramKeyMessage(ByVal pg As Device.Address.CProgramKey, ByVal MessageNamespace As String) As String

        ' All clearing happens on cp, while the restore steps read their values from pg. This
        ' order is needed because cp's mode fields are set to Nothing before they are restored.
        Dim cp As Device.Address.CProgramKey = pg.Copy()

        ' Any exception in here, for example a NullReferenceException from an absent nested
        ' section such as JobCommonConfiguration.JobInfo, is caught and turned into an empty
        ' return value.
        Try
            '未設定属性の削除
            With cp
                ' Every per-mode address block and the optional fax and print blocks are cleared
                ' first. The Select Case below then brings back only the block that matches
                ' SendMode, so the blocks for other modes do not reach the serialized XML.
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
                .SendConfiguration.NotificationMode = Nothing
                .FaxConfiguration.FaxCommonMode = Nothing
                .FaxConfiguration.FaxSendMode = Nothing
                .FaxConfiguration.IfaxMode = Nothing
                .FaxConfiguration.NetworkFaxMode = Nothing
                .PrintConfiguration.Finishing = Nothing
                .PrintConfiguration.PrintCommon = Nothing
                .PrintConfiguration.TextPrintInfo.Numbering = Nothing
                .PrintConfiguration.TextPrintInfo.Overlay = Nothing
                .PrintConfiguration.TextPrintInfo.TintBlockWatermark = Nothing
                .PrintConfiguration.TextPrintInfo.Watermark = Nothing
                'アドレス 顔写真項目は設定取得対象外
                .SendConfiguration.AddressInfo.PhotoData = Nothing
                ' Unlike the other photo members, the edit flag is given a fixed value rather than
                ' Nothing, so it is always serialized as Registered.
                .SendConfiguration.AddressInfo.PhotoEditFlag = CEnumDefine.EEditFlag.Registered
                .SendConfiguration.AddressInfo.PhotoSize = Nothing

                '宛先指定
                Select Case .SendConfiguration.AddressInfo.SendMode
                    ' SendMode picks the single address block to copy back from pg. "None", and
                    ' any value not listed, restores nothing, so the message carries no per-mode
                    ' address data.
                    Case "Email"
                        .SendConfiguration.AddressInfo.EmailMode = pg.SendConfiguration.AddressInfo.EmailMode

                    Case "Smb"
                        .SendConfiguration.AddressInfo.SmbMode = pg.SendConfiguration.AddressInfo.SmbMode

                    Case "Box"
                        .SendConfiguration.AddressInfo.BoxMode = pg.SendConfiguration.AddressInfo.BoxMode

                    ' For Ifax, the fax-side IfaxMode is copied only when pg has one.
                    ' IsIfaxCapability is forced to True on that copy whenever a Capability
                    ' exists. FaxCommonMode is copied only inside this check, so an Ifax key
                    ' without a fax-side IfaxMode gets no FaxCommonMode.
                    Case "Ifax"
                        .SendConfiguration.AddressInfo.IfaxMode = pg.SendConfiguration.AddressInfo.IfaxMode
                        If pg.FaxConfiguration IsNot Nothing AndAlso pg.FaxConfiguration.IfaxMode IsNot Nothing Then
                            .FaxConfiguration.IfaxMode = pg.FaxConfiguration.IfaxMode.Copy()
                            If .FaxConfiguration.IfaxMode.Capability IsNot Nothing Then
                                .FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                            End If
                            .FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                        End If

                    ' The Fax case reads pg.FaxConfiguration.FaxCommonMode without a null check.
                    ' If either is Nothing, the call throws and the method returns an empty
                    ' string.
                    Case "Fax"
                        .SendConfiguration.AddressInfo.FaxMode = pg.SendConfiguration.AddressInfo.FaxMode
                        .FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()

                    Case "Ftp"
                        .SendConfiguration.AddressInfo.FtpServerMode = pg.SendConfiguration.AddressInfo.FtpServerMode

                    Case "WebDav"
                        .SendConfiguration.AddressInfo.WebDavMode = pg.SendConfiguration.AddressInfo.WebDavMode

                    ' SipFax and IPAddressFax each restore NetworkFaxMode and FaxCommonMode, and
                    ' each copy is guarded separately. A key that has only one of these two
                    ' sections still gets that one.
                    Case "SipFax"
                        .SendConfiguration.AddressInfo.SipFaxMode = pg.SendConfiguration.AddressInfo.SipFaxMode
                        If pg.FaxConfiguration IsNot Nothing AndAlso pg.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
                            .FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy()
                        End If
                        If pg.FaxConfiguration IsNot Nothing AndAlso pg.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                            .FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                        End If

                    Case "IPAddressFax"
                        .SendConfiguration.AddressInfo.IPAddressFaxMode = pg.SendConfiguration.AddressInfo.IPAddressFaxMode
                        If pg.FaxConfiguration IsNot Nothing AndAlso pg.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
                            .FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy()
                        End If
                        If pg.FaxConfiguration IsNot Nothing AndAlso pg.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                            .FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                        End If

                    Case "Abbr"
                        .SendConfiguration.AddressInfo.AbbrNo = pg.SendConfiguration.AddressInfo.AbbrNo

                    Case "GroupAbbr"
                        .SendConfiguration.AddressInfo.GroupAbbrNo = pg.SendConfiguration.AddressInfo.GroupAbbrNo

                    Case "None"

                End Select

                ' With communication settings enabled, NotificationMode is always restored, and it
                ' must be present on pg. FaxSendMode is added only for the fax-like modes listed,
                ' together with None, Abbr and GroupAbbr. Email, Smb, Box, Ftp and WebDav get no
                ' FaxSendMode.
                If cp.IsEnableCommunicationSetting = True Then
                    .SendConfiguration.NotificationMode = pg.SendConfiguration.NotificationMode.Copy()

                    Select Case .SendConfiguration.AddressInfo.SendMode
                        Case "Fax", "Ifax", "SipFax", "None", "IPAddressFax", "Abbr", "GroupAbbr"
                            .FaxConfiguration.FaxSendMode = pg.FaxConfiguration.FaxSendMode.Copy()
                    End Select

                End If

                ' InOutSide is dropped only when Enable is exactly the empty string.
                ' String.Empty.Equals(Nothing) is False, so an Enable of Nothing keeps the
                ' element.
                If cp.FaxConfiguration IsNot Nothing AndAlso cp.FaxConfiguration.FaxCommonMode IsNot Nothing AndAlso cp.FaxConfiguration.FaxCommonMode.InOutSide IsNot Nothing AndAlso String.Empty.Equals(cp.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                    cp.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                End If

                ' The image-related address members are cleared again after the mode restore,
                ' along with IconID and ImageType. None of them reach the XML whatever the mode.
                .SendConfiguration.AddressInfo.PhotoData = Nothing
                .SendConfiguration.AddressInfo.PhotoSize = Nothing
                .SendConfiguration.AddressInfo.IconID = Nothing
                .SendConfiguration.AddressInfo.ImageType = Nothing

                ' SendGroup is always "Send", regardless of the value on pg.
                .SendConfiguration.SendGroup = "Send"

                ' The two flags choose the trimming. If neither is set, print, scan and job-common
                ' data are removed entirely. If only communication is set, print and scan are
                ' removed and JobCommonConfiguration is kept but stripped down. If scan is set,
                ' with either communication value, the branch after this one normalizes the scan
                ' and print data and keeps both sections.
                If cp.IsEnableScanSetting = False And cp.IsEnableCommunicationSetting = False Then

                    .PrintConfiguration = Nothing
                    .ScanConfiguration = Nothing
                    .JobCommonConfiguration = Nothing
                ElseIf cp.IsEnableCommunicationSetting = True And cp.IsEnableScanSetting = False Then
                    .PrintConfiguration = Nothing
                    .ScanConfiguration = Nothing
                    ' JobCommonConfiguration and JobInfo must be non-Nothing here, or the method
                    ' returns an empty string. The JobInfo members left over are later replaced in
                    ' the text by JobName alone.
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

                ElseIf cp.IsEnableScanSetting = True Then

                    ' For an automatic size, code, feed direction and dimension are all dropped.
                    ' For a fixed size code, the dimension is dropped. For "Custom", the dimension
                    ' is kept and the feed direction is dropped.
                    With .ScanConfiguration.OriginalSize
                        If .IsAutoInfo = True Then
                            .SizeCode = Nothing
                            .FeedDirection = Nothing
                            .Dimension = Nothing
                        Else

                            If .SizeCode <> "Custom" Then
                                .Dimension = Nothing
                            Else
                                .FeedDirection = Nothing
                                ' When SizeCode is "Custom", Dimension must not be Nothing. X and
                                ' Y are each reformatted only when they are non-empty and numeric,
                                ' and any other text is left as it is.
                                If Not String.IsNullOrEmpty(.Dimension.X) Then
                                    If IsNumeric(.Dimension.X) Then
                                        ' The value is parsed in the current culture and written
                                        ' back in en-US form. For example, under a culture that
                                        ' uses a comma decimal separator, "210,5" becomes 210.5
                                        ' and then "210.5". Under en-US the text comes back
                                        ' unchanged.
                                        Dim ten As Double = Convert.ToDouble(.Dimension.X, CultureInfo.CurrentCulture)

                                        .Dimension.X = Convert.ToString(ten, (CultureInfo.GetCultureInfo("en-Us")))
                                    End If
                                End If

                                If Not String.IsNullOrEmpty(.Dimension.Y) Then
                                    If IsNumeric(.Dimension.Y) Then
                                        Dim ten As Double = Convert.ToDouble(.Dimension.Y, CultureInfo.CurrentCulture)

                                        .Dimension.Y = Convert.ToString(ten, (CultureInfo.GetCultureInfo("en-Us")))
                                    End If
                                End If
                            End If
                        End If
                    End With

                    ' A disabled searchable PDF is sent as Enable "Off", without language or
                    ' direction-correction settings.
                    With .ScanConfiguration.SearchablePdf
                        If .IsEnable = False Then
                            .SelectLanguage = Nothing
                            .DirectionCorrectionSetting = Nothing
                            .Enable = "Off"
                        End If
                    End With

                    ' The five erase widths each get the same current-culture to en-US rewrite as
                    ' the custom dimensions. Empty or non-numeric values are left untouched.
                    With .ScanConfiguration.OriginalErase
                        If Not String.IsNullOrEmpty(.Center) Then
                            If IsNumeric(.Center) Then
                                Dim ten As Double = Convert.ToDouble(.Center, CultureInfo.CurrentCulture)

                                .Center = Convert.ToString(ten, (CultureInfo.GetCultureInfo("en-Us")))
                            End If
                        End If

                        If Not String.IsNullOrEmpty(.Top) Then
                            If IsNumeric(.Top) Then
                                Dim ten As Double = Convert.ToDouble(.Top, CultureInfo.CurrentCulture)

                                .Top = Convert.ToString(ten, (CultureInfo.GetCultureInfo("en-Us")))
                            End If
                        End If

                        If Not String.IsNullOrEmpty(.Bottom) Then
                            If IsNumeric(.Bottom) Then
                                Dim ten As Double = Convert.ToDouble(.Bottom, CultureInfo.CurrentCulture)

                                .Bottom = Convert.ToString(ten, (CultureInfo.GetCultureInfo("en-Us")))
                            End If
                        End If

                        If Not String.IsNullOrEmpty(.Left) Then
                            If IsNumeric(.Left) Then
                                Dim ten As Double = Convert.ToDouble(.Left, CultureInfo.CurrentCulture)

                                .Left = Convert.ToString(ten, (CultureInfo.GetCultureInfo("en-Us")))
                            End If
                        End If

                        If Not String.IsNullOrEmpty(.Right) Then
                            If IsNumeric(.Right) Then
                                Dim ten As Double = Convert.ToDouble(.Right, CultureInfo.CurrentCulture)

                                .Right = Convert.ToString(ten, (CultureInfo.GetCultureInfo("en-Us")))
                            End If
                        End If
                    End With

                    ' The binding value uses the same number rewrite, so a comma-decimal input
                    ' such as "5,5" is sent as "5.5".
                    With .ScanConfiguration.Bind
                        If Not String.IsNullOrEmpty(.Value) Then
                            If IsNumeric(.Value) Then
                                Dim ten As Double = Convert.ToDouble(.Value, CultureInfo.CurrentCulture)

                                .Value = Convert.ToString(ten, (CultureInfo.GetCultureInfo("en-Us")))
                            End If
                        End If
                    End With

                    ' Only the four stamps handled here remain under TextPrintInfo, because
                    ' Numbering, Overlay, TintBlockWatermark and Watermark were cleared at the
                    ' start.
                    With .PrintConfiguration.TextPrintInfo
                        ' A disabled date stamp is sent as Enable "false" with all of its detail
                        ' fields removed. HeaderFooterStamp below uses "Off" instead of "false".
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
                            ' Even an enabled date stamp is sent without CharacterSize.
                            .DateStamp.CharacterSize = Nothing

                            ' Each axis is handled on its own. A disabled axis loses Direction and
                            ' Value. An enabled axis keeps both and has Value reformatted to
                            ' en-US, so "1,5" becomes "1.5".
                            With .DateStamp.PositionAdjust
                                If .Horizontal.IsEnable = False Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                                        If IsNumeric(.Horizontal.Value) Then
                                            Dim ten As Double = Convert.ToDouble(.Horizontal.Value, CultureInfo.CurrentCulture)

                                            .Horizontal.Value = Convert.ToString(ten, (CultureInfo.GetCultureInfo("en-Us")))
                                        End If
                                    End If
                                End If

                                If .Vertical.IsEnable = False Then
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    If Not String.IsNullOrEmpty(.Vertical.Value) Then
                                        If IsNumeric(.Vertical.Value) Then
                                            Dim ten As Double = Convert.ToDouble(.Vertical.Value, CultureInfo.CurrentCulture)

                                            .Vertical.Value = Convert.ToString(ten, (CultureInfo.GetCultureInfo("en-Us")))
                                        End If
                                    End If
                                End If
                            End With
                        End If

                        ' A disabled header/footer stamp is sent as Enable "Off" with every detail
                        ' field, HeaderFooterID included, removed.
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
                            ' An enabled header/footer stamp keeps Enable and HeaderFooterID, and
                            ' loses the same detail fields as the disabled case.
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

                        ' A disabled page stamp is sent as Enable "false" with its position,
                        ' numbering and insertion settings removed.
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
                            ' This is the same per-axis rule as for the date stamp. Disabled axes
                            ' lose Direction and Value, and enabled numeric values are rewritten
                            ' to en-US.
                            With .PageStamp.PositionAdjust
                                If .Horizontal.IsEnable = False Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                                        If IsNumeric(.Horizontal.Value) Then
                                            Dim ten As Double = Convert.ToDouble(.Horizontal.Value, CultureInfo.CurrentCulture)

                                            .Horizontal.Value = Convert.ToString(ten, (CultureInfo.GetCultureInfo("en-Us")))
                                        End If
                                    End If
                                End If

                                If .Vertical.IsEnable = False Then
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    If Not String.IsNullOrEmpty(.Vertical.Value) Then
                                        If IsNumeric(.Vertical.Value) Then
                                            Dim ten As Double = Convert.ToDouble(.Vertical.Value, CultureInfo.CurrentCulture)

                                            .Vertical.Value = Convert.ToString(ten, (CultureInfo.GetCultureInfo("en-Us")))
                                        End If
                                    End If
                                End If
                            End With
                        End If

                        ' A disabled stamp is sent as Enable "false" with its type, file and
                        ' position settings removed.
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
                            ' This is the same per-axis position rule as for the other stamps.
                            With .Stamp.PositionAdjust
                                If .Horizontal.IsEnable = False Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                                        If IsNumeric(.Horizontal.Value) Then
                                            Dim ten As Double = Convert.ToDouble(.Horizontal.Value, CultureInfo.CurrentCulture)

                                            .Horizontal.Value = Convert.ToString(ten, (CultureInfo.GetCultureInfo("en-Us")))
                                        End If
                                    End If
                                End If

                                If .Vertical.IsEnable = False Then
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    If Not String.IsNullOrEmpty(.Vertical.Value) Then
                                        If IsNumeric(.Vertical.Value) Then
                                            Dim ten As Double = Convert.ToDouble(.Vertical.Value, CultureInfo.CurrentCulture)

                                            .Vertical.Value = Convert.ToString(ten, (CultureInfo.GetCultureInfo("en-Us")))
                                        End If
                                    End If
                                End If
                            End With
                            ' Exactly one stamp source is kept. "FixedStamp" keeps Type and drops
                            ' DownloadFileID, and any other TypeSelect keeps DownloadFileID and
                            ' drops Type.
                            If .Stamp.TypeSelect = "FixedStamp" Then
                                .Stamp.DownloadFileID = Nothing
                            Else
                                .Stamp.Type = Nothing
                            End If
                        End If

                    End With
                End If
            End With
            ' The trimmed copy is serialized here. From this point on, clean-up works on the XML
            ' text, so the Replace calls match only the exact self-closing form "<Name />".
            Dim tmp As String = CXmlSerializeUtility.GetSerializedXml(cp, GetType(Device.Address.CProgramKey), MessageNamespace)
            ' A FaxConfiguration or AttachmentFileSetting whose children were all cleared
            ' serializes as an empty element, and that element is removed here.
            tmp = tmp.Replace("<FaxConfiguration />", "")
            tmp = tmp.Replace("<AttachmentFileSetting />", "")
            If cp.IsEnableScanSetting = True OrElse cp.IsEnableCommunicationSetting = True Then
                If cp.IsEnableCommunicationSetting = True Then
                    ' With communication enabled, replaceTag receives the tag name JobInfo and
                    ' markup that holds only JobName. JobName is taken from pg and passed through
                    ' ToSafeHtml before being inserted as raw text.
                    tmp = replaceTag(tmp, "JobInfo", "<JobInfo><JobName>" & ToSafeHtml(pg.JobCommonConfiguration.JobInfo.JobName) & "</JobName></JobInfo>")

                Else
                    ' With only scan enabled, JobInfo is passed to delTag so that it is removed
                    ' from the text.
                    tmp = delTag(tmp, "JobInfo")
                End If

                If cp.IsEnableScanSetting = True Then
                    ' With scan enabled, the image-adjustment and similar tags are removed by
                    ' name, whatever values they held.
                    tmp = delTag(tmp, "Brightness")
                    tmp = delTag(tmp, "Contrast")
                    tmp = delTag(tmp, "Saturation")
                    tmp = delTag(tmp, "Red")
                    tmp = delTag(tmp, "Green")
                    tmp = delTag(tmp, "Blue")
                    tmp = delTag(tmp, "Hue")
                    tmp = delTag(tmp, "MonochromeDensity")
                    tmp = delTag(tmp, "Balance")
                    tmp = delTag(tmp, "Thick")
                    tmp = tmp.Replace("<NegPosReverse />", "")
                    tmp = tmp.Replace("<NoImageAreaErase />", "")
                    ' An empty SizeCode is removed only for automatic size, because SizeCode was
                    ' cleared on cp exactly in that case. An empty FeedDirection is removed in
                    ' every case.
                    If cp.ScanConfiguration.OriginalSize.IsAutoInfo Then
                        tmp = tmp.Replace("<SizeCode />", "")
                    End If
                    tmp = tmp.Replace("<FeedDirection />", "")
                    tmp = delTag(tmp, "EncipherPdfSetting")
                    tmp = delTag(tmp, "Smime")
                Else
                    ' This is reached only with communication enabled and scan disabled.
                    ' ScanConfiguration was already set to Nothing on cp in that case.
                    tmp = delTag(tmp, "ScanConfiguration")
                End If
            End If

            ' These removals run for every flag combination, including when both flags are off.
            tmp = tmp.Replace("<CertificationData />", "")
            ' An empty CertSize element causes the whole SmimeSetting to be passed to delTag.
            ' IndexOf > 0 does not count a match at position 0.
            If (tmp.IndexOf("<CertSize />") > 0) Then
                tmp = delTag(tmp, "SmimeSetting")
            End If
            tmp = tmp.Replace("<NumberOfOriginal />", "")

            Return tmp
        Catch ex As Exception
            ' An empty string is the only failure signal, so callers have to check for it rather
            ' than expect an exception.
            Return ""
        Finally

        End Try
    End Function


#End Region
End Class
End Namespace
