' Builds the XML fragments of a device's permanent settings (scan, weekly timer, TSI, working
' days, fax and administrator details) as strings that a caller puts into a larger message. Every
' function is Shared and keeps no state between calls, so they can be called in any order. The
' scan function works differently from the rest: it clears unchanged parts of a copy of the
' settings, serializes it, then reloads the XML to add ArraySize counts and rename tags. The other
' functions write elements one by one with a StringBuilder, so the order of the Append calls is
' the element order of the output. The TSI list function calls GetTsiSettingMessage once per
' entry.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.Utility

Namespace Utility

    Partial Public Class CMessageUtility

        ''' <summary>
        ''' PermanentSetting内のAbbrScanのメッセージを作成
        ''' </summary>
        ''' <param name="Scan">PermanentSetting内のAbbrScan</param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingAbbrScanMessage( _
            ByVal Scan As Device.AdminSetting.Permanent.CScan, _
            ByVal oldScan As Device.AdminSetting.Permanent.CScan, _
            ByVal MessageNamespace As String) As String

            Dim ret As String
            ' Every change below is made on the object that Scan.Copy() returns, and that object
            ' is what gets serialized. The later comparisons read oldScan, so oldScan and its
            ' lists must not be Nothing or the Equals calls throw.
            Dim _PermanentSettingData As Device.AdminSetting.Permanent.CScan = Scan.Copy()
            Dim isNeedSecound As Boolean
            ' Starts False and is set True when ScanDefault differs or when any Info list node is
            ' found after serialization. It decides between returning XML and returning an empty
            ' string.
            isNeedSecound = False
            Dim dt As DateTime = DateTime.Now
            ' Ticks is positive, so Ticks Mod Int32.MaxValue always lies between 0 and
            ' Int32.MaxValue - 1 and Convert.ToInt32 cannot overflow. The seeded Random gives the
            ' line-break marker a number that changes from call to call.
            Dim random As New Random(Convert.ToInt32(dt.Ticks Mod Int32.MaxValue))

            '改行コードとする文字列
            Dim BreakCode As String = "#0A0D" + random.Next().ToString() + ";"

#Region "Scan"
            ' All clearing and rewriting is done through this With block on the copy, never on the
            ' Scan argument.
            With _PermanentSettingData

                ' These six members are set to Nothing whether or not they changed, so none of
                ' them takes part in the serialized scan message.
                .CompactPdfQuality = Nothing
                .CompressJpeg = Nothing
                .CompressMono = Nothing
                .PrintInSending = Nothing
                .ScanFunction = Nothing
                .ScanToUsb = Nothing

#Region "ページ設定１:コンテンツ"

                ' A list that Equals reports as equal to oldScan's list is dropped by setting it
                ' to Nothing. A changed list stays in place and, if it is the content list, gets
                ' its line breaks swapped below. The copy's list must not be Nothing, because
                ' Equals is called on it.
                If _
                    .ContentSettingList.Equals(oldScan.ContentSettingList) _
                    Then
                    '差がない場合はリストをnullにする
                    .ContentSettingList = Nothing
                Else
                    '改行コードを指定文字列に変換する
                    For intIdx As Integer = 0 To .ContentSettingList.Count - 1
                        ' Only Content values that are non-empty and contain at least one CRLF are
                        ' rewritten. Nothing and empty values are left untouched.
                        With .ContentSettingList(intIdx)
                            If Not .Content Is Nothing AndAlso _
                            .Content.Length > 0 AndAlso _
                            InStr(.Content, vbCrLf) > 0 Then

                                ' Each CRLF becomes the random marker. For example "A" + vbCrLf +
                                ' "B" becomes "A" + BreakCode + "B" and stays that way through
                                ' serialization. The marker is turned back into CRLF in the XML
                                ' text once GetSerializedXml returns.
                                .Content = .Content.Replace(vbCrLf, _
                                                            BreakCode)

                            End If
                        End With
                    Next
                End If

#End Region

#Region "ページ設定2:件名"

                ' The prefix, subject and suffix lists follow the same rule: an unchanged list is
                ' set to Nothing and a changed one is kept. None of these lists sets isNeedSecound
                ' directly. They set it only through the Info node checks after serialization.
                If _
                    .PrefixSettingList.Equals(oldScan.PrefixSettingList) _
                    Then
                    .PrefixSettingList = Nothing
                End If

                If _
                    .SubjectSettingList.Equals( _
                                               oldScan.SubjectSettingList) _
                    Then

                    .SubjectSettingList = Nothing
                End If

                If _
                    .SuffixSettingList.Equals(oldScan.SuffixSettingList) _
                    Then
                    .SuffixSettingList = Nothing
                End If

#End Region

#Region "ページ設定3:画像設定"

                ' ScanDefault is the only member whose change alone marks the message as needed.
                ' For example, if only ScanDefault differs and every list is unchanged, the
                ' function still returns a <Scan> fragment.
                If _
                    .ScanDefault.Equals(oldScan.ScanDefault) _
                    Then
                    .ScanDefault = Nothing
                Else
                    isNeedSecound = True
                End If


                ' The searchable PDF language list is always cleared and is never compared with
                ' oldScan.
                .SearchablePdfLanguageList = Nothing

#End Region

            End With
#End Region

            ' Serializes the trimmed copy as a CScan under MessageNamespace. The Replace that
            ' follows depends on this string still containing the literal marker text from the
            ' Content values.
            ret = CXmlSerializeUtility.GetSerializedXml( _
                _PermanentSettingData, _
                GetType(DataObjectV55.Device.AdminSetting.Permanent.CScan), _
                MessageNamespace)

            '改行コードと指定文字列を変換する
            ret = ret.Replace(BreakCode, vbCrLf)

            '置き換えなければいけない Scan_Setting/Info を置換する。
            Dim scanXml As New Xml.XmlDocument
            ' Whitespace is kept on load so the restored CRLF line breaks and the other text
            ' spacing survive into InnerXml.
            scanXml.PreserveWhitespace = True
            ' LoadXml sits outside the Try, so a parse failure reaches the caller. A failure
            ' inside the Try is passed on to the caller as well, after the Finally block runs.
            scanXml.LoadXml(ret)

            Dim ScanNameSpaceManager _
                As New Xml.XmlNamespaceManager( _
                    scanXml.NameTable)

            ' The prefix m is registered for MessageNamespace on a manager that shares this
            ' document's name table.
            ScanNameSpaceManager.AddNamespace("m", MessageNamespace)

            Dim nodes As Xml.XmlNodeList
            Dim val As Xml.XmlNode
            Dim addElement As Xml.XmlElement

            ''''''''''''''''''''''''''''''''''''''''''''''
            'ContentInfoが存在する場合
            '動的配列のため、ArraySize要素の追加
            ''''''''''''''''''''''''''''''''''''''''''''''
            Try
                ' The "//" path counts ContentInfo elements anywhere in the document. Because the
                ' name has no prefix, it matches only elements that have no namespace.
                nodes = scanXml.SelectNodes("//ContentInfo")

                If nodes.Count > 0 Then

                    ' ArraySize goes under the parent of the first match, as that parent's first
                    ' child. For example, three ContentInfo nodes under one list element give
                    ' <ArraySize>3</ArraySize> ahead of the first ContentInfo. If matches sit
                    ' under different parents, the count still covers all of them.
                    val = nodes(0).ParentNode
                    ' CreateElement with no namespace argument makes an ArraySize element with no
                    ' namespace, whatever namespace its new parent has.
                    addElement = scanXml.CreateElement("ArraySize")

                    addElement.InnerText = nodes.Count.ToString
                    val.InsertBefore(addElement, val.FirstChild)


                    ' Finding any content entry marks the message as needed, even when ScanDefault
                    ' was unchanged.
                    isNeedSecound = True

                End If


                ' Same as the ContentInfo step, but for subject entries, with their own ArraySize
                ' under their own parent.
                nodes = scanXml.SelectNodes("//SubjectInfo")

                If nodes.Count > 0 Then

                    val = nodes(0).ParentNode
                    addElement = scanXml.CreateElement("ArraySize")

                    addElement.InnerText = nodes.Count.ToString
                    val.InsertBefore(addElement, val.FirstChild)

                    isNeedSecound = True

                End If

                ' Same as above for prefix entries. A prefix list that serializes without
                ' PrefixInfo children adds no ArraySize and leaves the flag as it was.
                nodes = scanXml.SelectNodes("//PrefixInfo")
                If nodes.Count > 0 Then

                    val = nodes(0).ParentNode
                    addElement = scanXml.CreateElement("ArraySize")

                    addElement.InnerText = nodes.Count.ToString
                    val.InsertBefore(addElement, val.FirstChild)

                    isNeedSecound = True

                End If

                ' Same as above for suffix entries. These are the last of the four lists that can
                ' add an ArraySize.
                nodes = scanXml.SelectNodes("//SuffixInfo")
                If nodes.Count > 0 Then

                    val = nodes(0).ParentNode
                    addElement = scanXml.CreateElement("ArraySize")

                    addElement.InnerText = nodes.Count.ToString
                    val.InsertBefore(addElement, val.FirstChild)

                    isNeedSecound = True

                End If

                ' When the flag is set, the returned text is rebuilt from the document with the
                ' ArraySize elements added, not from the serialized string.
                If isNeedSecound Then
                    ' The result is a bare <Scan> wrapped around the inner XML of the first Scan
                    ' element, so attributes and namespace declarations on the serialized root are
                    ' not carried over. The Replace that follows renames tags only, so for example
                    ' SubjectSettingList becomes SubjectInfoList while text values stay as they are.
                    ret = "<Scan>" + scanXml.SelectSingleNode("//Scan").InnerXml + "</Scan>"
                    '内部のconfigurationタグもSetting->Infoする
                    ret = System.Text.RegularExpressions.Regex.Replace(ret, "<[^>]*>", Function(m) m.Value.Replace("Setting", "Info"))

                Else
                    ' An empty string is how the function reports that nothing in the scan
                    ' settings needs sending. Callers must treat "" as "no message" rather than as
                    ' XML.
                    ret = ""
                End If


            Catch ex As Exception
                Throw
            Finally

                ' Clears the local references whether the Try finishes or throws. ret is not
                ' cleared here, so the value chosen above is what Return hands back.
                scanXml = Nothing
                nodes = Nothing
                ScanNameSpaceManager = Nothing
                val = Nothing
                addElement = Nothing
                _PermanentSettingData = Nothing

            End Try
            Return ret

        End Function

        ''' <summary>
        ''' PermanentSetting内のWeeklyTimerのメッセージを作成
        ''' </summary>
        ''' <param name="WeeklyTimer"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingWeeklyTimerMessage( _
            ByVal WeeklyTimer As Device.AdminSetting.Permanent.CWeeklyTimer, _
            ByVal MessageNamespace As String) As String
            ' The WeeklyTimer element is built by hand in a fixed order: Enable, optional
            ' OffPowerMode, the edited timer settings, then LunchTime, OverTime and
            ' LearningSetting.
            Dim result As New Text.StringBuilder

            Dim Setting As Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            Dim num As Integer = 0
            result.Append("<WeeklyTimer>")
            ' Enable is lowercased, so a value such as "True" is written as "true". Enable must
            ' not be Nothing, because ToLower would throw.
            result.Append( _
                String.Format( _
                    "<Enable>{0}</Enable>", _
                    WeeklyTimer.Enable.ToLower()))

            ' OffPowerMode is written only when IsEnable is True. A disabled timer leaves the
            ' element out completely.
            If _
                WeeklyTimer.IsEnable = True _
                Then
                result.Append( _
                    String.Format( _
                        "<OffPowerMode>{0}</OffPowerMode>", _
                        WeeklyTimer.OffPowerMode))
            End If

            ' The first pass only counts entries with IsEditFlag set. The loop below must use the
            ' same filter, or ArraySize would not match the number of WeeklyTimerSetting elements
            ' written.
            For Each Setting In WeeklyTimer.WeeklyTimerSettingList
                If _
                    Setting.IsEditFlag = True _
                    Then
                    num = num + 1
                End If
            Next
            result.Append("<WeeklyTimerSettingList>")
            ' For example, seven settings with two flagged as edited give <ArraySize>2</ArraySize>
            ' followed by exactly two WeeklyTimerSetting elements. With none flagged, the list
            ' holds only <ArraySize>0</ArraySize>.
            result.Append( _
                String.Format( _
                    "<ArraySize>{0}</ArraySize>", _
                    num))


            ' The second pass goes through the settings by index in list order, so the edited
            ' entries appear in the same order they have in WeeklyTimerSettingList.
            For index As Integer = 0 To WeeklyTimer.WeeklyTimerSettingList.Count - 1
                Setting = WeeklyTimer.WeeklyTimerSettingList(index)

                ' Unedited entries are skipped completely, so the device gets only the days that
                ' were changed.
                If Setting.IsEditFlag = True Then

                    result.Append("<WeeklyTimerSetting>")
                    result.Append( _
                        String.Format( _
                            "<Enable>{0}</Enable>", _
                            Setting.Enable.ToLower()))
                    result.Append( _
                        String.Format( _
                            "<Week>{0}</Week>", _
                            Setting.Week))

                    ' Hour and Minute are formatted with the default format, with no zero padding.
                    ' For example, 7:05 gives <Hour>7</Hour><Minute>5</Minute>.
                    result.Append("<OnTime>")
                    result.Append( _
                        String.Format( _
                            "<Hour>{0}</Hour>", _
                            Setting.OnTime.Hour))
                    result.Append( _
                        String.Format( _
                            "<Minute>{0}</Minute>", _
                            Setting.OnTime.Minute))
                    result.Append("</OnTime>")

                    result.Append("<OffTime>")
                    result.Append( _
                        String.Format( _
                            "<Hour>{0}</Hour>", _
                            Setting.OffTime.Hour))
                    result.Append( _
                        String.Format( _
                            "<Minute>{0}</Minute>", _
                            Setting.OffTime.Minute))
                    result.Append("</OffTime>")


                    result.Append("</WeeklyTimerSetting>")
                End If
            Next

            result.Append("</WeeklyTimerSettingList>")

            '実設定項目であるが、仕様にない項目：LunchTime
            result.Append("<LunchTime>")
            ' LunchTime, OverTime and LearningSetting are always written, with no edit flag check,
            ' so their members must all be set before the call.
            result.Append( _
                String.Format( _
                    "<Enable>{0}</Enable>", _
                    WeeklyTimer.LunchTime.Enable.ToLower()))

            result.Append("<OnTime>")
            result.Append( _
                String.Format( _
                    "<Hour>{0}</Hour>", _
                    WeeklyTimer.LunchTime.OnTime.Hour))
            result.Append( _
                String.Format( _
                    "<Minute>{0}</Minute>", _
                    WeeklyTimer.LunchTime.OnTime.Minute))
            result.Append("</OnTime>")

            result.Append("<OffTime>")
            result.Append( _
                String.Format( _
                    "<Hour>{0}</Hour>", _
                    WeeklyTimer.LunchTime.OffTime.Hour))
            result.Append( _
                String.Format( _
                    "<Minute>{0}</Minute>", _
                    WeeklyTimer.LunchTime.OffTime.Minute))
            result.Append("</OffTime>")

            result.Append("</LunchTime>")

            '実設定項目であるが、仕様にない項目：OverTime
            result.Append("<OverTime>")
            result.Append( _
                String.Format( _
                    "<Enable>{0}</Enable>", _
                    WeeklyTimer.OverTime.Enable.ToLower()))
            ' The password goes through ToSafeHtml before insertion. The other values in this
            ' function are inserted exactly as String.Format renders them.
            result.Append( _
                String.Format( _
                    "<Password>{0}</Password>", _
                    ToSafeHtml(WeeklyTimer.OverTime.Password)))
            result.Append("</OverTime>")

            '実設定項目であるが、仕様にない項目：LearningSetting
            result.Append("<LearningSetting>")
            ' Unlike the other Enable values in this function, LearningSetting.Enable is written
            ' without ToLower, so its casing is sent as stored.
            result.Append( _
                String.Format( _
                    "<Enable>{0}</Enable>", _
                    WeeklyTimer.LearningSetting.Enable))
            result.Append( _
                String.Format( _
                    "<AutoAdjustmentLevel>{0}</AutoAdjustmentLevel>", _
                    WeeklyTimer.LearningSetting.AutoAdjustmentLevel))
            ' UsageDataClear is written only when IsUsageDataClear is True. Otherwise the element
            ' is left out of LearningSetting.
            If _
                WeeklyTimer.LearningSetting.IsUsageDataClear = True _
                Then
                result.Append( _
                    String.Format( _
                        "<UsageDataClear>{0}</UsageDataClear>", _
                        WeeklyTimer.LearningSetting.UsageDataClear))
            End If
            result.Append("</LearningSetting>")

            result.Append("</WeeklyTimer>")

            Return result.ToString()

        End Function


        ''' <summary>
        ''' PermanentSetting内のTSIのメッセージを作成
        ''' </summary>
        ''' <param name="Tsi"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingTsiMessage( _
            ByVal Tsi As Device.AdminSetting.Permanent.CTsi, _
            ByVal MessageNamespace As String) As String

            Dim result As New Text.StringBuilder

            ' The TSI configuration writes Enable in lowercase and NotExistSpecifiedBox as stored,
            ' then the whole TSI list.
            result.Append("<TsiConfiguration>")
            result.Append( _
                String.Format( _
                    "<Enable>{0}</Enable>", _
                    Tsi.Enable.ToLower()))
            result.Append( _
                String.Format( _
                    "<NotExistSpecifiedBox>{0}</NotExistSpecifiedBox>", _
                    Tsi.NotExistSpecifiedBox))
            result.Append("<TsiList>")
            ' ArraySize is the full list count. Every entry is written with no filter, so the
            ' count always equals the number of Tsi elements that follow. An empty list gives
            ' <ArraySize>0</ArraySize> and no Tsi elements.
            result.Append( _
                String.Format( _
                    "<ArraySize>{0}</ArraySize>", _
                    Tsi.TsiList.Count))

            Dim tsiSetting As Device.AdminSetting.Permanent.Parameter.CTsiSetting
            ' Each entry's XML comes from GetTsiSettingMessage and is appended in list order.
            For Each tsiSetting In Tsi.TsiList
                result.Append(GetTsiSettingMessage(tsiSetting, MessageNamespace))
            Next

            result.Append("</TsiList>")

            result.Append("</TsiConfiguration>")

            Return result.ToString()

        End Function

        ''' <summary>
        ''' PermanentSetting内のTSIryの要素のメッセージを作成
        ''' </summary>
        ''' <param name="TsiSetting"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetTsiSettingMessage( _
            ByVal TsiSetting As Device.AdminSetting.Permanent.Parameter.CTsiSetting, _
            ByVal MessageNamespace As String) As String

            Dim result As New Text.StringBuilder


            result.Append("<Tsi>")
            ' Index and Destination are always written. The elements after them depend on which
            ' destination type the setting reports.
            result.Append( _
                String.Format( _
                    "<Index>{0}</Index>", _
                    TsiSetting.Index))
            result.Append( _
                String.Format( _
                    "<Destination>{0}</Destination>", _
                    TsiSetting.Destination))

            ' TsiInfo is written for every destination except "none". A setting with no
            ' destination writes only Index and Destination.
            If _
                TsiSetting.IsDestinationNone() = False Then

                result.Append( _
                    String.Format( _
                        "<TsiInfo>{0}</TsiInfo>", _
                        TsiSetting.TsiInfo))

            End If

            ' AbbrNo, GroupAbbrNo and BoxNo exclude one another: the ElseIf chain writes the first
            ' one that matches and skips the rest. A destination that matches none of the three
            ' adds no number element.
            If _
                TsiSetting.IsDestinationAbbr() Then

                result.Append( _
                    String.Format( _
                        "<AbbrNo>{0}</AbbrNo>", _
                        TsiSetting.AbbrNo))
            ElseIf _
                TsiSetting.IsDestinationGroupAbbr = True Then

                result.Append( _
                    String.Format( _
                        "<GroupAbbrNo>{0}</GroupAbbrNo>", _
                        TsiSetting.GroupAbbrNo))
            ElseIf _
                TsiSetting.IsDestinationBox = True Then
                result.Append( _
                    String.Format( _
                        "<BoxNo>{0}</BoxNo>", _
                        TsiSetting.BoxNo))
            End If
            result.Append("</Tsi>")

            Return result.ToString()
        End Function

        ''' <summary>
        ''' PermanentSetting内のTSIryのメッセージを作成
        ''' </summary>
        ''' <param name="TsiSetting"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetTsi2SettingMessage( _
            ByVal TsiSetting As Device.AdminSetting.Permanent.Parameter.CTsiSetting, _
            ByVal MessageNamespace As String) As String

            Dim result As New Text.StringBuilder

            ' Writes a single TSI setting inside TsiConfiguration and TsiConfiguration2. There is
            ' no ArraySize here, because exactly one Tsi element is written.
            result.Append("<TsiConfiguration>")

            result.Append("<TsiConfiguration2>")

            result.Append("<Tsi>")
            result.Append( _
                String.Format( _
                    "<Index>{0}</Index>", _
                    TsiSetting.Index))
            result.Append( _
                String.Format( _
                    "<Destination>{0}</Destination>", _
                    TsiSetting.Destination))

            ' The Tsi body follows the same rules as GetTsiSettingMessage: TsiInfo unless the
            ' destination is none, then at most one of AbbrNo, GroupAbbrNo or BoxNo.
            If _
                TsiSetting.IsDestinationNone() = False Then

                result.Append( _
                    String.Format( _
                        "<TsiInfo>{0}</TsiInfo>", _
                        TsiSetting.TsiInfo))

            End If

            If _
                TsiSetting.IsDestinationAbbr() Then

                result.Append( _
                    String.Format( _
                        "<AbbrNo>{0}</AbbrNo>", _
                        TsiSetting.AbbrNo))
            ElseIf _
                TsiSetting.IsDestinationGroupAbbr = True Then

                result.Append( _
                    String.Format( _
                        "<GroupAbbrNo>{0}</GroupAbbrNo>", _
                        TsiSetting.GroupAbbrNo))
            ElseIf _
                TsiSetting.IsDestinationBox = True Then
                result.Append( _
                    String.Format( _
                        "<BoxNo>{0}</BoxNo>", _
                        TsiSetting.BoxNo))
            End If
            result.Append("</Tsi>")

            result.Append("</TsiConfiguration2>")

            result.Append("</TsiConfiguration>")

            Return result.ToString()
        End Function

        ''' <summary>
        ''' PermanentSetting内のWorkingDaySettingListのメッセージを作成する
        ''' </summary>
        ''' <param name="WorkingDaySettingCollection"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetWorkingDaySettingListMessage( _
            ByVal WorkingDaySettingCollection As Device.AdminSetting.Permanent.Parameter.CWorkingDaySettingCollection, _
            ByVal MessageNamespace As String) As String

            Dim result As New Text.StringBuilder

            Dim workingday As Device.AdminSetting.Permanent.Parameter.CWorkingDay

            result.Append("<WorkingDaySettingList>")
            ' ArraySize is the collection count, and every WorkingDay is written after it, so the
            ' two always agree.
            result.Append( _
                String.Format( _
                    "<ArraySize>{0}</ArraySize>", _
                    WorkingDaySettingCollection.Count))

            For Each workingday In WorkingDaySettingCollection

                result.Append("<WorkingDay>")
                result.Append( _
                    String.Format( _
                        "<Day>{0}</Day>", _
                        workingday.Day))
                ' Enable is lowercased. Day is written as the collection stores it.
                result.Append( _
                    String.Format( _
                        "<Enable>{0}</Enable>", _
                        workingday.Enable.ToLower()))
                result.Append("</WorkingDay>")
            Next

            result.Append("</WorkingDaySettingList>")

            Return result.ToString()
        End Function

        ''' <summary>
        ''' Permanentのファックスのメッセージを作成
        ''' </summary>
        ''' <param name="PermanentFax"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingFaxMessage( _
            ByVal PermanentFax As Device.AdminSetting.Permanent.CPermanentFax, _
            ByVal MessageNamespace As String, _
            ByVal IsMonochrome As Boolean) As String


            ' The Fax element is written in a fixed order: ID and information, sender
            ' registrations, line parameters, optional send/receive mode, extended functions,
            ' forwarding, multi-line settings, then the send-line choice.
            Dim result As New Text.StringBuilder
            Dim cnt As Integer

            ''''''''''''''''''''''
            'ファックス設定
            ''''''''''''''''''''''
            result.Append("<Fax>")

            ' The FaxID and Information values are inserted exactly as stored, without ToSafeHtml.
            ' Only the sender text further down goes through it.
            result.Append( _
                String.Format( _
                    "<FaxID><ID>{0}</ID><Name>{1}</Name></FaxID>", _
                    PermanentFax.FaxID.ID, _
                    PermanentFax.FaxID.Name))

            result.Append( _
                String.Format( _
                    "<Information><Tti>{0}</Tti><FontHeight>{1}</FontHeight>" + _
                    "<PrintReceiversName>{2}</PrintReceiversName><Rti>{3}</Rti></Information>", _
                    PermanentFax.Information.Tti, _
                    PermanentFax.Information.FontHeight, _
                    PermanentFax.Information.PrintReceiversName, _
                    PermanentFax.Information.Rti))

            result.Append( _
                String.Format( _
                    "<ReceiveInfoApportion>{0}</ReceiveInfoApportion>", _
                    PermanentFax.ReceiveInfoApportion))

            result.Append( _
                String.Format( _
                    "<SenderInfoApportion>{0}</SenderInfoApportion>", _
                    PermanentFax.SenderInfoApportion))

            ''''''''''''''''''''''
            'ファックス設定 送信元登録
            ''''''''''''''''''''''
            result.Append( _
                "<FaxSender>")

            ' The four default sender values go through ToSafeHtml, unlike the line and ID values
            ' in this function.
            result.Append( _
                String.Format( _
                    "<Default>{0}</Default>", _
                    ToSafeHtml(PermanentFax.FaxSender.DefaultVal)))

            result.Append( _
                String.Format( _
                    "<Default2>{0}</Default2>", _
                    ToSafeHtml(PermanentFax.FaxSender.Default2)))

            result.Append( _
                String.Format( _
                    "<Default3>{0}</Default3>", _
                    ToSafeHtml(PermanentFax.FaxSender.Default3)))

            result.Append( _
                String.Format( _
                    "<Default4>{0}</Default4>", _
                    ToSafeHtml(PermanentFax.FaxSender.Default4)))

            result.Append( _
                "<FaxSenderInfoList>")
            ' ArraySize is the full sender list count, and the loop below writes one FaxSenderInfo
            ' for every entry.
            result.Append( _
                String.Format( _
                    "<ArraySize>{0}</ArraySize>", _
                    PermanentFax.FaxSender.FaxSenderInfoList.Count))
            For cnt = 0 To PermanentFax.FaxSender.FaxSenderInfoList.Count - 1
                result.Append( _
                "<FaxSenderInfo>")
                ' Index is computed from the loop position, not read from the entry, so it is
                ' 1-based and has no gaps. For example, the third entry always gets
                ' <Index>3</Index>.
                result.Append( _
                    String.Format( _
                        "<Index>{0}</Index>", _
                        cnt + 1))
                ' Entry is lowercased first and then passed to ToSafeHtml. It must not be Nothing,
                ' because ToLower would throw.
                result.Append( _
                    String.Format( _
                        "<Entry>{0}</Entry>", _
                        ToSafeHtml(PermanentFax.FaxSender.FaxSenderInfoList(cnt).Entry.ToLower())))
                result.Append( _
                    String.Format( _
                        "<Name>{0}</Name>", _
                        ToSafeHtml(PermanentFax.FaxSender.FaxSenderInfoList(cnt).Name)))
                result.Append( _
                "</FaxSenderInfo>")
            Next
            result.Append( _
                "</FaxSenderInfoList>")

            result.Append( _
                "</FaxSender>")
            ''''''''''''''''''''''
            'ファックス設定 回線
            ''''''''''''''''''''''
            result.Append("<CircuitParameter>")
            ' The main line parameters are written as stored. Sound, AutoCircuitChange and
            ' AnsweringDevice are the only ones lowercased, and those three must not be Nothing.
            result.Append( _
                String.Format( _
                    "<DialType>{0}</DialType>", _
                    PermanentFax.CircuitParameter.DialType))
            result.Append( _
                String.Format( _
                    "<ReceiveType>{0}</ReceiveType>", _
                    PermanentFax.CircuitParameter.ReceiveType))
            result.Append( _
                String.Format( _
                    "<NumberOfReceive>{0}</NumberOfReceive>", _
                    PermanentFax.CircuitParameter.NumberOfReceive))
            result.Append( _
                String.Format( _
                    "<TimeOfReceive>{0}</TimeOfReceive>", _
                    PermanentFax.CircuitParameter.TimeOfReceive))
            result.Append( _
                String.Format( _
                    "<NumberOfReDial>{0}</NumberOfReDial>", _
                    PermanentFax.CircuitParameter.NumberOfReDial))
            result.Append( _
                String.Format( _
                    "<IntervalOfReDial>{0}</IntervalOfReDial>", _
                    PermanentFax.CircuitParameter.IntervalOfReDial))
            result.Append( _
                String.Format( _
                    "<OuterTelephone><Sound>{0}</Sound><CallTime>{1}</CallTime></OuterTelephone>", _
                    PermanentFax.CircuitParameter.OuterTelephone.Sound.ToLower(), _
                    PermanentFax.CircuitParameter.OuterTelephone.CallTime))
            result.Append( _
                String.Format( _
                    "<AutoCircuitChange>{0}</AutoCircuitChange>", _
                    PermanentFax.CircuitParameter.AutoCircuitChange.ToLower()))
            result.Append( _
                String.Format( _
                    "<TelFaxVoiceCheck>{0}</TelFaxVoiceCheck>", _
                    PermanentFax.CircuitParameter.TelFaxVoiceCheck))
            result.Append( _
                String.Format( _
                    "<AnsweringDevice>{0}</AnsweringDevice>", _
                    PermanentFax.CircuitParameter.AnsweringDevice.ToLower()))
            ' CircuitMonitorSound is written as one element with Enable and both volumes inserted
            ' as stored.
            result.Append( _
                String.Format( _
                    "<CircuitMonitorSound><Enable>{0}</Enable><ReceiveVolume>{1}</ReceiveVolume>" + _
                    "<SendVolume>{2}</SendVolume></CircuitMonitorSound>", _
                    PermanentFax.CircuitParameter.CircuitMonitorSound.Enable, _
                    PermanentFax.CircuitParameter.CircuitMonitorSound.ReceiveVolume, _
                    PermanentFax.CircuitParameter.CircuitMonitorSound.SendVolume))
            result.Append( _
                String.Format( _
                    "<ExternalPhoneSeparation>{0}</ExternalPhoneSeparation>", _
                    PermanentFax.CircuitParameter.ExternalPhoneSeparation))
            result.Append("</CircuitParameter>")

            ''''''''''''''''''''''
            '送受信方法
            ''''''''''''''''''''''
            If _
                IsMonochrome = False Then

                ' SendReceiveMode is written only when IsMonochrome is False. For a monochrome
                ' device the element is left out completely.
                result.Append("<SendReceiveMode>")
                result.Append( _
                    String.Format( _
                        "<ReceivePrintPermission>{0}</ReceivePrintPermission>", _
                        PermanentFax.SendReceiveMode.ReceivePrintPermission))
                result.Append("</SendReceiveMode>")
            End If

            '''''''''''''''''
            ' 拡張機能
            '''''''''''''''''''
            result.Append("<Function>")
            ' InputTwiceSend, InputTwiceRegistration and DisplayDestinationCheck are always
            ' written. The serialized SendAuthPassword follows only when IsDisplayDestinationCheck
            ' is True.
            result.Append( _
                String.Format( _
                    "<InputTwiceSend>{0}</InputTwiceSend>", _
                    PermanentFax.FunctionInfo.InputTwiceSend))
            result.Append( _
                String.Format( _
                    "<InputTwiceRegistration>{0}</InputTwiceRegistration>", _
                    PermanentFax.FunctionInfo.InputTwiceRegistration))
            result.Append( _
                String.Format( _
                    "<DisplayDestinationCheck>{0}</DisplayDestinationCheck>", _
                    PermanentFax.FunctionInfo.DisplayDestinationCheck))

            Dim temp As String

            If _
                PermanentFax.FunctionInfo.IsDisplayDestinationCheck Then

                ' SendAuthPassword is serialized as CSendAuthPassword under MessageNamespace, and
                ' the resulting string is appended inside Function exactly as returned.
                temp = CXmlSerializeUtility.GetSerializedXml( _
                    PermanentFax.FunctionInfo.SendAuthPassword, _
                    GetType(DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CSendAuthPassword), _
                    MessageNamespace)
                result.Append(temp)

            End If

            result.Append("</Function>")


            ''''''''''''''''''''''
            'フォワーディング
            ''''''''''''''''''''''
            result.Append("<Forwarding>")
            result.Append( _
                String.Format( _
                    "<LineType>{0}</LineType>", _
                    PermanentFax.Forwarding.LineType))
            ' Kind and its target are written only when Condition is not exactly "None". The
            ' comparison is case-sensitive, so "none" would still write Kind.
            If _
                PermanentFax.Forwarding.Condition <> "None" Then

                result.Append( _
                    String.Format( _
                        "<Kind>{0}</Kind>", _
                        PermanentFax.Forwarding.Kind))
                ' "Direct" writes a To element. "Abbr" or "Group" writes TargetNo. Any other Kind
                ' writes neither.
                If _
                PermanentFax.Forwarding.Kind = "Direct" Then
                    result.Append( _
                        String.Format( _
                            "<To>{0}</To>", _
                            PermanentFax.Forwarding.ToInfo))

                ElseIf _
                PermanentFax.Forwarding.Kind = "Abbr" Or _
                PermanentFax.Forwarding.Kind = "Group" Then
                    result.Append( _
                    String.Format( _
                        "<TargetNo>{0}</TargetNo>", _
                        PermanentFax.Forwarding.TargetNo))

                End If

            End If

            ' Condition is always written, and it comes after Kind and the target. This holds even
            ' when Condition is "None".
            result.Append( _
                String.Format( _
                    "<Condition>{0}</Condition>", _
                    PermanentFax.Forwarding.Condition))

            result.Append("</Forwarding>")


            ''''''''''''''''''''''
            'マルチライン
            ''''''''''''''''''''''
            result.Append("<MultiLinesSetting>")

            ' The first CircuitParameter under MultiLinesSetting carries only DialType,
            ' NumberOfReceive, TimeOfReceive and the monitor Enable value. The main-line fields
            ' such as ReceiveType are not written here.
            result.Append("<CircuitParameter>")

            result.Append( _
                String.Format( _
                    "<DialType>{0}</DialType>", _
                    PermanentFax.MultiLinesSetting.CircuitParameter.DialType))

            result.Append( _
                String.Format( _
                    "<NumberOfReceive>{0}</NumberOfReceive>", _
                    PermanentFax.MultiLinesSetting.CircuitParameter.NumberOfReceive))

            result.Append( _
                String.Format( _
                    "<TimeOfReceive>{0}</TimeOfReceive>", _
                    PermanentFax.MultiLinesSetting.CircuitParameter.TimeOfReceive))

            result.Append( _
                String.Format( _
                "<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", _
                PermanentFax.MultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable))

            result.Append("</CircuitParameter>")


            '''''''''''''''''''''
            ' 第３回線/第４回線
            ''''''''''''''''''''''

            result.Append("<CircuitParameter3>")

            result.Append( _
                String.Format( _
                    "<DialType>{0}</DialType>", _
                    PermanentFax.MultiLinesSetting.CircuitParameter3.DialType))

            result.Append( _
                String.Format( _
                    "<NumberOfReceive>{0}</NumberOfReceive>", _
                    PermanentFax.MultiLinesSetting.CircuitParameter3.NumberOfReceive))

            result.Append( _
                String.Format( _
                    "<TimeOfReceive>{0}</TimeOfReceive>", _
                    PermanentFax.MultiLinesSetting.CircuitParameter3.TimeOfReceive))


            ' For example, IsEnable_OnOff True gives
            ' <CircuitMonitorSound><Enable>On</Enable></CircuitMonitorSound>, and False gives Off.
            If _
                PermanentFax.MultiLinesSetting.CircuitParameter3.CircuitMonitorSound.IsEnable_OnOff = True Then

                result.Append( _
                String.Format( _
                    "<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", _
                    "On"))

            Else


                result.Append( _
                String.Format( _
                    "<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", _
                    "Off"))

            End If

            result.Append("</CircuitParameter3>")

            result.Append("<CircuitParameter4>")

            result.Append( _
                String.Format( _
                    "<DialType>{0}</DialType>", _
                    PermanentFax.MultiLinesSetting.CircuitParameter4.DialType))

            result.Append( _
                String.Format( _
                    "<NumberOfReceive>{0}</NumberOfReceive>", _
                    PermanentFax.MultiLinesSetting.CircuitParameter4.NumberOfReceive))

            result.Append( _
                String.Format( _
                    "<TimeOfReceive>{0}</TimeOfReceive>", _
                    PermanentFax.MultiLinesSetting.CircuitParameter4.TimeOfReceive))


            If _
                PermanentFax.MultiLinesSetting.CircuitParameter4.CircuitMonitorSound.IsEnable_OnOff = True Then

                result.Append( _
                String.Format( _
                    "<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", _
                    "On"))

            Else


                result.Append( _
                String.Format( _
                    "<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", _
                    "Off"))

            End If

            result.Append("</CircuitParameter4>")

            '''''''''''''''''''''''
            'マルチライン拡張機能

            result.Append("<Function>")
            result.Append( _
                String.Format( _
                    "<PcFaxSetting>{0}</PcFaxSetting>", _
                    PermanentFax.MultiLinesSetting.MultiLinesFunction.PcFaxSetting))

            ' PcFaxSetting3 and PcFaxSetting4 are always the literal "None", whatever the PC fax
            ' settings hold.
            result.Append( _
                String.Format( _
                "<PcFaxSetting3>{0}</PcFaxSetting3>", _
                "None"))

            result.Append( _
                String.Format( _
                "<PcFaxSetting4>{0}</PcFaxSetting4>", _
                "None"))

            ' NumberDisplay is lowercased for its own element and parsed again below. Both
            ' NumberDisplay3 and NumberDisplay4 are derived from this one value.
            result.Append( _
                String.Format( _
                    "<NumberDisplay>{0}</NumberDisplay>", _
                    PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay.ToLower()))

            ' Boolean.Parse accepts only "True" or "False", ignoring case and surrounding
            ' whitespace, and throws FormatException for anything else. For example, "True" gives
            ' <NumberDisplay>true</NumberDisplay>, and both NumberDisplay3 and NumberDisplay4 are
            ' On.
            If _
                Boolean.Parse(PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay) Then

                result.Append( _
                String.Format( _
                    "<NumberDisplay3>{0}</NumberDisplay3>", _
                    "On"))

            Else

                result.Append( _
                String.Format( _
                    "<NumberDisplay3>{0}</NumberDisplay3>", _
                    "Off"))

            End If


            ' This parses the same value again, so NumberDisplay4 always matches NumberDisplay3.
            If _
                Boolean.Parse(PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay) Then

                result.Append( _
                String.Format( _
                    "<NumberDisplay4>{0}</NumberDisplay4>", _
                    "On"))

            Else

                result.Append( _
                String.Format( _
                    "<NumberDisplay4>{0}</NumberDisplay4>", _
                    "Off"))

            End If

            result.Append("</Function>")

            '''''''''''''''''''''''
            ' マルチライン回線設定
            result.Append("<LineSetting>")
            result.Append( _
                String.Format( _
                    "<Line2Setting>{0}</Line2Setting>", _
                    PermanentFax.MultiLinesSetting.LineSetting.Line2Setting))
            result.Append( _
                String.Format( _
                    "<Line3Setting>{0}</Line3Setting>", _
                    PermanentFax.MultiLinesSetting.LineSetting.Line3Setting))
            result.Append( _
                String.Format( _
                    "<Line4Setting>{0}</Line4Setting>", _
                    PermanentFax.MultiLinesSetting.LineSetting.Line4Setting))

            result.Append("</LineSetting>")

            '''''''''''''''''''''''
            ' マルチライン FaxID
            result.Append( _
                String.Format( _
                    "<MultiLinesFaxID>{0}</MultiLinesFaxID>", _
                    PermanentFax.MultiLinesSetting.MultiLinesFaxID))
            ' The three multi-line FaxID values are written after LineSetting and before
            ' MultiLinesSetting is closed, all inserted as stored.
            result.Append( _
                String.Format( _
                    "<MultiLinesFaxID3>{0}</MultiLinesFaxID3>", _
                    PermanentFax.MultiLinesSetting.MultiLinesFaxID3))
            result.Append( _
                String.Format( _
                    "<MultiLinesFaxID4>{0}</MultiLinesFaxID4>", _
                    PermanentFax.MultiLinesSetting.MultiLinesFaxID4))

            result.Append("</MultiLinesSetting>")

            '''''''''''''''''''''''
            ' ファックス送信時の回線選択設定(3台目)
            result.Append( _
                String.Format( _
                    "<FaxSendCircuitSetting>{0}</FaxSendCircuitSetting>", _
                    PermanentFax.FaxSendCircuitSetting))

            ' FaxSendCircuitSetting is the last child, and it is written outside
            ' MultiLinesSetting.
            result.Append("</Fax>")

            Return result.ToString()

        End Function

        ''' <summary>
        ''' Permanentの管理情報のメッセージを作成
        ''' </summary>
        ''' <param name="Admin"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingAdminMessage( _
            ByVal Admin As Device.AdminSetting.Permanent.CAdmin, _
            ByVal MessageNamespace As String, ByVal isSSL As Boolean) As String
            ' The administrator fragment holds Name, InternalTelephone and Address, in that order.
            Dim result As New Text.StringBuilder()

            result.Append("<Admin>")

            ' All three values go through ToSafeHtml before they are inserted.
            result.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(Admin.Name)))

            result.Append( _
                String.Format( _
                    "<InternalTelephone>{0}</InternalTelephone>", _
                    ToSafeHtml(Admin.InternalTelephone)))

            result.Append( _
                 String.Format( _
                     "<Address>{0}</Address>", _
                    ToSafeHtml(Admin.Address)))


            result.Append("</Admin>")

            Return result.ToString()

        End Function

    End Class
End Namespace
