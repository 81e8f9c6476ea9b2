
' Builds the XML body of a program-key message from a CProgramKey, and the SDKLIBV401 build symbol
' picks which data-object namespace MFP and the Common imports point to. The single shared
' function takes a copy of the input and clears every send, fax and print sub-object on it. It
' then restores only the pieces that match SendMode and the enabled flags. Numeric text is
' rewritten in en-US form and disabled stamps are trimmed. The object is serialized with
' CXmlSerializeUtility, and the resulting string is pruned with Replace, replaceTag and delTag.
' The post-serialization edits depend on the object having been trimmed first, because they match
' on empty tags that the clearing steps leave behind.
#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV401
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV40
#End If
Namespace Utility
    ''' <summary>
    ''' CMessageUtility クラス実装
    ''' </summary>
    Partial Public Class CMessageUtility

#Region "ProgramKey"
        ''' <summary>
        ''' ProgramkeyメッセージのxmlBodyを生成する。
        ''' </summary>
        ''' <param name="pg">format=</param>
        Public Shared Function GetProgramKeyMessage(ByVal pg As MFP.Device.Address.CProgramKey, ByVal MessageNamespace As String) As String
            ' ret holds the serialized XML and is then rewritten step by step. If any step throws,
            ' the Catch sets it to an empty string, so callers get "" instead of an exception.
            Dim ret As String
            ' All edits are made on sub_pg, the result of pg.Copy(). Values restored later in the
            ' method are read from pg, which is why both are kept.
            Dim sub_pg As MFP.Device.Address.CProgramKey
            sub_pg = pg.Copy()
            ' Scratch value shared by every culture conversion below. Each use parses one string
            ' and writes it back at once, so no value carries over between fields.
            Dim tmp_d As Double
            Try
                'dataobject削除
                sub_pg.SendConfiguration.AddressInfo.AbbrNo = Nothing
                ' Every per-destination mode object is cleared first, so the Select Case below can
                ' restore exactly the one that SendMode names. A SendMode that matches no Case, or
                ' "None", leaves all of them empty.
                sub_pg.SendConfiguration.AddressInfo.BoxMode = Nothing
                sub_pg.SendConfiguration.AddressInfo.EmailMode = Nothing
                sub_pg.SendConfiguration.AddressInfo.FaxMode = Nothing
                sub_pg.SendConfiguration.AddressInfo.FtpServerMode = Nothing
                sub_pg.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
                sub_pg.SendConfiguration.AddressInfo.IfaxMode = Nothing
                sub_pg.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
                sub_pg.SendConfiguration.AddressInfo.SipFaxMode = Nothing
                sub_pg.SendConfiguration.AddressInfo.SmbMode = Nothing
                sub_pg.SendConfiguration.AddressInfo.SmimeData = Nothing
                sub_pg.SendConfiguration.AddressInfo.WebDavMode = Nothing
                ' NotificationMode is put back only when IsEnableCommunicationSetting is true.
                sub_pg.SendConfiguration.NotificationMode = Nothing
                ' Fax sub-objects are cleared here as well. The Ifax, Fax, SipFax and IPAddressFax
                ' cases, and the communication-setting block, re-add the parts they need from pg.
                sub_pg.FaxConfiguration.FaxCommonMode = Nothing
                sub_pg.FaxConfiguration.FaxSendMode = Nothing
                sub_pg.FaxConfiguration.IfaxMode = Nothing
                sub_pg.FaxConfiguration.NetworkFaxMode = Nothing
                ' Finishing and PrintCommon are never restored later, so they are always absent
                ' from the message.
                sub_pg.PrintConfiguration.Finishing = Nothing
                sub_pg.PrintConfiguration.PrintCommon = Nothing

                '文字列設定
                sub_pg.PrintConfiguration.TextPrintInfo.Numbering = Nothing
                ' These text-print blocks are cleared unconditionally. Only DateStamp,
                ' HeaderFooterStamp, PageStamp and Stamp are kept and handled further down.
                sub_pg.PrintConfiguration.TextPrintInfo.Overlay = Nothing
                sub_pg.PrintConfiguration.TextPrintInfo.TintBlockWatermark = Nothing
                sub_pg.PrintConfiguration.TextPrintInfo.Watermark = Nothing

                'メール
                sub_pg.SendConfiguration.AddressInfo.PhotoData = Nothing
                ' The photo edit flag is forced to Registered at the same time as the photo data
                ' and size are cleared.
                sub_pg.SendConfiguration.AddressInfo.PhotoEditFlag = MFP.Device.Common.CEnumDefine.EEditFlag.Registered
                sub_pg.SendConfiguration.AddressInfo.PhotoSize = Nothing

                ' SendMode is compared as a case-sensitive string. For example, "Email" restores
                ' EmailMode alone, while "email" matches no Case and leaves every mode cleared.
                Select Case sub_pg.SendConfiguration.AddressInfo.SendMode
                    Case "Email"
                        sub_pg.SendConfiguration.AddressInfo.EmailMode = pg.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        sub_pg.SendConfiguration.AddressInfo.SmbMode = pg.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        sub_pg.SendConfiguration.AddressInfo.BoxMode = pg.SendConfiguration.AddressInfo.BoxMode
                    Case "Ifax"
                        ' Internet fax also needs the fax-side IfaxMode and FaxCommonMode. Both
                        ' are copied only when pg carries a FaxConfiguration with an IfaxMode.
                        sub_pg.SendConfiguration.AddressInfo.IfaxMode = pg.SendConfiguration.AddressInfo.IfaxMode
                        If pg.FaxConfiguration IsNot Nothing Then
                            If pg.FaxConfiguration.IfaxMode IsNot Nothing Then
                                sub_pg.FaxConfiguration.IfaxMode = pg.FaxConfiguration.IfaxMode.Copy()
                                If sub_pg.FaxConfiguration.IfaxMode.Capability IsNot Nothing Then
                                    ' The capability flag is set to True on the copied IfaxMode
                                    ' whenever a Capability object is present.
                                    sub_pg.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                                End If
                                sub_pg.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                            End If
                        End If
                    Case "Fax"
                        sub_pg.SendConfiguration.AddressInfo.FaxMode = pg.SendConfiguration.AddressInfo.FaxMode
                        ' Plain fax restores its address mode and FaxCommonMode but not IfaxMode
                        ' or NetworkFaxMode.
                        sub_pg.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                    Case "Ftp"
                        sub_pg.SendConfiguration.AddressInfo.FtpServerMode = pg.SendConfiguration.AddressInfo.FtpServerMode
                    Case "WebDav"
                        sub_pg.SendConfiguration.AddressInfo.WebDavMode = pg.SendConfiguration.AddressInfo.WebDavMode
                    Case "SipFax"
                        ' SIP fax restores NetworkFaxMode and FaxCommonMode independently, each
                        ' only if pg has it.
                        sub_pg.SendConfiguration.AddressInfo.SipFaxMode = pg.SendConfiguration.AddressInfo.SipFaxMode
                        If pg.FaxConfiguration IsNot Nothing Then
                            If pg.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
                                sub_pg.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy()
                            End If
                        End If
                        If pg.FaxConfiguration IsNot Nothing Then
                            If pg.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                                sub_pg.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                            End If
                        End If
                    Case "IPAddressFax" ' NOT IFAX
                        ' Same handling as SipFax, but for the IP-address fax mode.
                        sub_pg.SendConfiguration.AddressInfo.IPAddressFaxMode = pg.SendConfiguration.AddressInfo.IPAddressFaxMode
                        If pg.FaxConfiguration IsNot Nothing Then
                            If pg.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
                                sub_pg.FaxConfiguration.NetworkFaxMode = pg.FaxConfiguration.NetworkFaxMode.Copy()
                            End If
                        End If
                        If pg.FaxConfiguration IsNot Nothing Then
                            If pg.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                                sub_pg.FaxConfiguration.FaxCommonMode = pg.FaxConfiguration.FaxCommonMode.Copy()
                            End If
                        End If
                    Case "Abbr"
                        ' Abbreviated and group dialling keep only their number, and no fax
                        ' configuration is restored for them here.
                        sub_pg.SendConfiguration.AddressInfo.AbbrNo = pg.SendConfiguration.AddressInfo.AbbrNo
                    Case "GroupAbbr"
                        sub_pg.SendConfiguration.AddressInfo.GroupAbbrNo = pg.SendConfiguration.AddressInfo.GroupAbbrNo
                    Case "None"
                        '特になにもしない
                End Select

                ' 通信共通設定あり
                If sub_pg.IsEnableCommunicationSetting Then
                    ' Notification settings come back only for communication-enabled keys.
                    sub_pg.SendConfiguration.NotificationMode = pg.SendConfiguration.NotificationMode.Copy()
                    ' FaxSendMode is restored for fax-type modes and also for None, Abbr and
                    ' GroupAbbr. Email, Smb, Box, Ftp and WebDav fall to Case Else, so FaxSendMode
                    ' stays Nothing for them.
                    Select Case sub_pg.SendConfiguration.AddressInfo.SendMode
                        Case "Fax", "Ifax", "SipFax", "None", "IPAddressFax", "Abbr", "GroupAbbr"
                            sub_pg.FaxConfiguration.FaxSendMode = pg.FaxConfiguration.FaxSendMode.Copy()
                        Case Else
                    End Select
                End If


                ' If the InOutSide flag was restored with an empty Enable string, the whole
                ' InOutSide block is dropped. Because String.Empty.Equals returns False for
                ' Nothing, a block whose Enable is Nothing is kept.
                If sub_pg.FaxConfiguration IsNot Nothing Then
                    If sub_pg.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                        If sub_pg.FaxConfiguration.FaxCommonMode.InOutSide IsNot Nothing Then
                            If String.Empty.Equals(sub_pg.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                                sub_pg.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                            End If
                        End If
                    End If
                End If


                With sub_pg.SendConfiguration.AddressInfo
                    ' Address-book image and icon fields are dropped whatever the send mode.
                    .PhotoData = Nothing
                    .PhotoSize = Nothing
                    .IconID = Nothing
                    .ImageType = Nothing
                End With
                'アドレス帳項目を削除

                sub_pg.SendConfiguration.SendGroup = "Send"

                ' Three cases. If neither scan nor communication is enabled, print, scan and
                ' job-common data are all dropped. If only communication is enabled, print and
                ' scan are dropped and job-common data is trimmed. If scan is enabled (with or
                ' without communication), the numeric and stamp normalization below runs.
                If sub_pg.IsEnableScanSetting = False And sub_pg.IsEnableCommunicationSetting = False Then
                    sub_pg.PrintConfiguration = Nothing
                    sub_pg.ScanConfiguration = Nothing
                    sub_pg.JobCommonConfiguration = Nothing

                ElseIf sub_pg.IsEnableCommunicationSetting = True And sub_pg.IsEnableScanSetting = False Then
                    sub_pg.PrintConfiguration = Nothing
                    sub_pg.ScanConfiguration = Nothing
                    ' For a communication-only key, JobCommonConfiguration stays but loses colour,
                    ' image and most job details. Its JobInfo tag is later replaced wholesale with
                    ' just the JobName.
                    sub_pg.JobCommonConfiguration.ColorInfo = Nothing
                    sub_pg.JobCommonConfiguration.ImageAdjust = Nothing
                    sub_pg.JobCommonConfiguration.JobInfo.BoxAttribute = Nothing
                    sub_pg.JobCommonConfiguration.JobInfo.BoxID = Nothing
                    sub_pg.JobCommonConfiguration.JobInfo.BoxJobIDList = Nothing
                    sub_pg.JobCommonConfiguration.JobInfo.JobType = Nothing
                    sub_pg.JobCommonConfiguration.JobInfo.LockJobInfo = Nothing
                    sub_pg.JobCommonConfiguration.JobInfo.Password = Nothing
                    sub_pg.JobCommonConfiguration.JobInfo.ProofPrint = Nothing
                    sub_pg.JobCommonConfiguration.JobInfo.TrackInfo = Nothing
                ElseIf sub_pg.IsEnableScanSetting Then
                    ' Original-size handling. Auto size drops SizeCode, FeedDirection and
                    ' Dimension. A fixed size code other than "Custom" keeps the code and drops
                    ' Dimension. "Custom" keeps Dimension and drops FeedDirection.
                    With sub_pg.ScanConfiguration.OriginalSize
                        If .IsAutoInfo Then
                            .SizeCode = Nothing
                            .FeedDirection = Nothing
                            .Dimension = Nothing
                        ElseIf Not .SizeCode = "Custom" Then
                            .Dimension = Nothing
                        Else
                            .FeedDirection = Nothing
                            '消去の解除はNoneへの設定が不要（空になっているため）

                            If Not String.IsNullOrEmpty(.Dimension.X) Then
                                ' Each numeric text field is parsed in the current culture and
                                ' rewritten in en-US form. For example, under fr-FR "210,5"
                                ' becomes 210.5 and is written as "210.5". Empty or non-numeric
                                ' strings are left exactly as they are.
                                If IsNumeric(.Dimension.X) Then
                                    tmp_d = Convert.ToDouble(.Dimension.X, Globalization.CultureInfo.CurrentCulture)
                                    .Dimension.X = Convert.ToString(tmp_d, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            End If
                            If Not String.IsNullOrEmpty(.Dimension.Y) Then
                                If IsNumeric(.Dimension.Y) Then
                                    tmp_d = Convert.ToDouble(.Dimension.Y, Globalization.CultureInfo.CurrentCulture)
                                    .Dimension.Y = Convert.ToString(tmp_d, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                End If
                            End If
                        End If
                    End With

                    ' The five erase margins get the same empty/IsNumeric guard and culture
                    ' rewrite, field by field.
                    With sub_pg.ScanConfiguration.OriginalErase
                        If Not String.IsNullOrEmpty(.Center) Then
                            If IsNumeric(.Center) Then
                                tmp_d = Convert.ToDouble(.Center, Globalization.CultureInfo.CurrentCulture)
                                .Center = Convert.ToString(tmp_d, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If
                        If Not String.IsNullOrEmpty(.Top) Then
                            If IsNumeric(.Top) Then
                                tmp_d = Convert.ToDouble(.Top, Globalization.CultureInfo.CurrentCulture)
                                .Top = Convert.ToString(tmp_d, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If
                        If Not String.IsNullOrEmpty(.Bottom) Then
                            If IsNumeric(.Bottom) Then
                                tmp_d = Convert.ToDouble(.Bottom, Globalization.CultureInfo.CurrentCulture)
                                .Bottom = Convert.ToString(tmp_d, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If
                        If Not String.IsNullOrEmpty(.Left) Then
                            If IsNumeric(.Left) Then
                                tmp_d = Convert.ToDouble(.Left, Globalization.CultureInfo.CurrentCulture)
                                .Left = Convert.ToString(tmp_d, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If
                        If Not String.IsNullOrEmpty(.Right) Then
                            If IsNumeric(.Right) Then
                                tmp_d = Convert.ToDouble(.Right, Globalization.CultureInfo.CurrentCulture)
                                .Right = Convert.ToString(tmp_d, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If
                    End With

                    ' The bind value follows the same numeric normalization.
                    With sub_pg.ScanConfiguration.Bind
                        If Not String.IsNullOrEmpty(.Value) Then
                            If IsNumeric(.Value) Then
                                tmp_d = Convert.ToDouble(.Value, Globalization.CultureInfo.CurrentCulture)
                                .Value = Convert.ToString(tmp_d, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            End If
                        End If
                    End With

                    ' PrintConfiguration is only processed in the scan-enabled branch. In the
                    ' other branches it has already been set to Nothing.
                    With sub_pg.PrintConfiguration.TextPrintInfo
                        '日付
                        If Not .DateStamp.IsEnable Then
                            With .DateStamp
                                ' A disabled date stamp keeps only Enable, set to the literal
                                ' "false", and every other member is cleared.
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
                            ' An enabled date stamp drops CharacterSize but keeps its other
                            ' settings, and each position-adjust axis is normalized.
                            .DateStamp.CharacterSize = Nothing
                            With .DateStamp.PositionAdjust
                                '日付スタンプ位置調整
                                If Not .Horizontal.IsEnable Then
                                    With .Horizontal
                                        ' Enable=falseなのにタグが入っている場合は、空を入れる
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                                        If IsNumeric(.Horizontal.Value) Then
                                            tmp_d = Convert.ToDouble(.Horizontal.Value, Globalization.CultureInfo.CurrentCulture)
                                            .Horizontal.Value = Convert.ToString(tmp_d, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                        End If
                                    End If

                                End If
                                ' The vertical axis follows the same rule as the horizontal one.
                                If Not .Vertical.IsEnable Then
                                    With .Vertical
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    If Not String.IsNullOrEmpty(.Vertical.Value) Then
                                        If IsNumeric(.Vertical.Value) Then
                                            tmp_d = Convert.ToDouble(.Vertical.Value, Globalization.CultureInfo.CurrentCulture)
                                            .Vertical.Value = Convert.ToString(tmp_d, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                        End If
                                    End If
                                End If
                            End With
                        End If

                        'ヘッダー/フッター
                        If Not .HeaderFooterStamp.IsEnable Then
                            With .HeaderFooterStamp
                                ' The header/footer stamp uses "Off" rather than "false" for a
                                ' disabled Enable. The other stamps in this block use "false".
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
                                ' When the header/footer stamp is enabled, only Enable and
                                ' HeaderFooterID survive, so the message refers to the stamp by
                                ' its ID alone.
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
                            'Enable = falseならすべてなしでいい
                            With .PageStamp
                                ' A disabled page stamp keeps only Enable = "false".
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
                            ' For an enabled page stamp, only the position-adjust axes are
                            ' touched. Type, start page and the other members pass through
                            ' unchanged.
                            With .PageStamp.PositionAdjust
                                'ページスタンプ位置調整
                                If Not .Horizontal.IsEnable Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                                        If IsNumeric(.Horizontal.Value) Then
                                            tmp_d = Convert.ToDouble(.Horizontal.Value, Globalization.CultureInfo.CurrentCulture)
                                            .Horizontal.Value = Convert.ToString(tmp_d, Globalization.CultureInfo.GetCultureInfo("en-Us"))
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
                                            tmp_d = Convert.ToDouble(.Vertical.Value, Globalization.CultureInfo.CurrentCulture)
                                            .Vertical.Value = Convert.ToString(tmp_d, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                        End If
                                    End If
                                End If
                            End With
                        End If

                        '定型スタンプ設定
                        If Not .Stamp.IsEnable Then
                            With .Stamp
                                ' A disabled fixed/custom stamp keeps only Enable = "false".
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
                            ' The stamp position-adjust axes use the same disable-or-normalize
                            ' rule as the date and page stamps.
                            With .Stamp.PositionAdjust
                                '定型スタンプ位置調整
                                If Not .Horizontal.IsEnable Then
                                    With .Horizontal
                                        .Direction = Nothing
                                        .Value = Nothing
                                    End With
                                Else
                                    If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                                        If IsNumeric(.Horizontal.Value) Then
                                            tmp_d = Convert.ToDouble(.Horizontal.Value, Globalization.CultureInfo.CurrentCulture)
                                            .Horizontal.Value = Convert.ToString(tmp_d, Globalization.CultureInfo.GetCultureInfo("en-Us"))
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
                                            tmp_d = Convert.ToDouble(.Vertical.Value, Globalization.CultureInfo.CurrentCulture)
                                            .Vertical.Value = Convert.ToString(tmp_d, Globalization.CultureInfo.GetCultureInfo("en-Us"))
                                        End If
                                    End If
                                End If
                            End With
                            ' TypeSelect chooses between the two stamp sources. "FixedStamp" keeps
                            ' Type and drops DownloadFileID. Any other value, including Nothing,
                            ' keeps DownloadFileID and drops Type.
                            If .Stamp.TypeSelect = "FixedStamp" Then
                                .Stamp.DownloadFileID = Nothing
                            Else
                                .Stamp.Type = Nothing
                            End If
                        End If

                    End With

                End If
                ' Everything after this point edits the XML text. These edits match literal
                ' element spellings such as "<FaxConfiguration />", so an element written in any
                ' other form is not affected.
                ret = CXmlSerializeUtility.GetSerializedXml(sub_pg, GetType(MFP.Device.Address.CProgramKey), MessageNamespace)

                ' An empty FaxConfiguration element is removed from the text.
                ret = ret.Replace("<FaxConfiguration />", "")
                If sub_pg.IsEnableScanSetting OrElse sub_pg.IsEnableCommunicationSetting Then
                    If sub_pg.IsEnableCommunicationSetting Then
                        ' With communication enabled, JobInfo is rebuilt to contain only JobName.
                        ' The name is taken from pg and passed through ToSafeHtml before being
                        ' placed in the element. This means the JobInfo members cleared on sub_pg
                        ' earlier do not reach the output.
                        ret = replaceTag(ret, "JobInfo", "<JobInfo><JobName>" + ToSafeHtml(pg.JobCommonConfiguration.JobInfo.JobName) + "</JobName></JobInfo>")
                    Else
                        ' Scan-only keys send no JobInfo at all.
                        ret = delTag(ret, "JobInfo")
                    End If
                    If sub_pg.IsEnableScanSetting Then
                        ' With scan enabled, the colour and image-adjust elements are deleted from
                        ' the text by tag name.
                        ret = delTag(ret, "Brightness")
                        ret = delTag(ret, "Contrast")

                        ret = delTag(ret, "Saturation")
                        ret = delTag(ret, "Red")
                        ret = delTag(ret, "Green")
                        ret = delTag(ret, "Blue")
                        ret = delTag(ret, "Hue")

                        ret = delTag(ret, "MonochromeDensity")
                        ret = delTag(ret, "Balance")

                        ret = delTag(ret, "Thick")

                        ' Empty NegPosReverse and NoImageAreaErase elements are stripped.
                        ret = ret.Replace("<NegPosReverse />", "")
                        ret = ret.Replace("<NoImageAreaErase />", "")

                        ' SizeCode was set to Nothing only for auto size, so its empty element is
                        ' removed only in that case. For non-auto sizes the SizeCode element is
                        ' left alone.
                        If sub_pg.ScanConfiguration.OriginalSize.IsAutoInfo Then
                            ret = ret.Replace("<SizeCode />", "")
                        End If

                        ' FeedDirection is cleared for auto and Custom sizes, and any empty
                        ' element left by that is removed here.
                        ret = ret.Replace("<FeedDirection />", "")

                        ' PDF encryption and S/MIME scan elements are removed whenever scan is
                        ' enabled.
                        ret = delTag(ret, "EncipherPdfSetting")
                        ret = delTag(ret, "Smime")
                    Else
                        ' For a communication-only key, any ScanConfiguration element left in the
                        ' text is deleted.
                        ret = delTag(ret, "ScanConfiguration")

                    End If
                End If
                ' These certificate and S/MIME removals run for every key, whichever settings are
                ' enabled.
                ret = ret.Replace("<CertificationData />", "")
                ' If an empty CertSize element is found, the whole SmimeSetting element is
                ' deleted. The test is IndexOf > 0, so a match at position 0 would not count.
                If ret.IndexOf("<CertSize />") > 0 Then
                    ret = delTag(ret, "SmimeSetting")
                End If
                ' An empty NumberOfOriginal element is removed last, just before the string is
                ' returned.
                ret = ret.Replace("<NumberOfOriginal />", "")
            Catch ex As Exception
                ' Any failure during copying, trimming, serialization or text editing ends here,
                ' and the method returns an empty string instead of partial XML.
                ret = ""
            Finally

            End Try
            Return ret

        End Function


#End Region
    End Class
End Namespace
