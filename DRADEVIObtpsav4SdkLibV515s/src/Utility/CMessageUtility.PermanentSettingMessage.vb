' Builds the XML message fragments that carry permanent device settings (scan, weekly timer, TSI,
' working days, fax, admin, system, power) and authenticated-user settings. Most methods append
' fixed element names and values from a settings object to a StringBuilder and return the text,
' and each list is preceded by an ArraySize element holding the number of entries that follow it.
' The scan and user methods work differently: they clear fields on a copy of the object, hand it
' to CXmlSerializeUtility.GetSerializedXml, and then patch the serialized text. Names, addresses,
' passwords and other entered text are passed through ToSafeHtml before being embedded, while
' numeric and enumerated values are inserted as they are, with several Enable strings lowercased
' first. Each method stands alone: there is no shared state and no required call order.
Imports DRADEVIO.bt.psa.v4.Const
Imports DRADEVIO.bt.psa.v4.Resources
Imports DRADEVIO.bt.psa.v4.DataObjectV2
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataConvertV50
Imports System.Xml

Namespace Utility
    Partial Public Class CMessageUtility

#Region "Fuction Methods"

        ''' <summary>
        ''' Get Permanent of Scan
        ''' </summary>
        ''' <param name="Scan">Permanent Scan setting item data</param>
        ''' <param name="oldScan">Permanent Scan current item data</param>
        ''' <param name="MessageNamespace">namespace of messages.</param>
        ''' <returns>The message of permanent setting for scan item..</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingAbbrScanMessage(ByVal Scan As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CScan, ByVal oldScan As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CScan, ByVal MessageNamespace As String) As String
            ' Every change below goes through newScan, the object returned by Copy, rather than
            ' through Scan; oldScan is only used for comparisons.
            Dim newScan As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CScan = Scan.Copy()
            ' HasSetting decides whether anything is returned. It becomes True when ScanDefault
            ' differs from oldScan or when any of the four list sections produces Info nodes in
            ' the XML; if it stays False, the method returns an empty string.
            Dim HasSetting As Boolean = False

            Dim timeraise As Date = Date.Now
            ' Seeds the generator from the current tick count. Taking the remainder by
            ' Int32.MaxValue keeps the seed between 0 and 2147483646, so CInt cannot overflow on a
            ' large tick value.
            Dim timerandom As New System.Random(CInt(timeraise.Ticks Mod Int32.MaxValue))

            ' The placeholder stands in for each CRLF in content text while the object is
            ' serialized, and the same string is turned back into CRLF afterwards. The random
            ' number makes it unlikely to match text a user typed; a Next() result of 123456789,
            ' for example, gives "#0A0D123456789;".
            Dim placeholder As String = "#0A0D" & timerandom.Next().ToString() & ";"

            ' Fields set to Nothing here carry no value into this message. Only the content,
            ' prefix, subject and suffix lists and ScanDefault are compared against oldScan, and
            ' each of them is dropped when it is unchanged.
            With newScan
                .CompactPdfQuality = Nothing
                .CompressJpeg = Nothing
                .CompressMono = Nothing
                .PrintInSending = Nothing
                .ScanFunction = Nothing
                .ScanToUsb = Nothing
                ' An unchanged content list is removed entirely. A changed list is sent whole,
                ' with every CRLF in each entry's Content swapped for the placeholder.
                If .ContentSettingList.Equals(oldScan.ContentSettingList) Then
                    .ContentSettingList = Nothing
                Else
                    For i As Integer = 0 To .ContentSettingList.Count - 1
                        Dim tmpContentSetting As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CContentSetting = .ContentSettingList(i)
                        ' Only entries with non-empty content that contains a CRLF are rewritten.
                        ' InStr returns a 1-based position, or 0 when the text has no CRLF.
                        If tmpContentSetting.Content IsNot Nothing AndAlso tmpContentSetting.Content.Length > 0 AndAlso InStr(tmpContentSetting.Content, vbCrLf) > 0 Then
                            'serialize xml error when content has \r\n then.
                            'serialize use utf8, on Japan windows, \r is mapped to かかかか.
                            tmpContentSetting.Content = tmpContentSetting.Content.Replace(vbCrLf, placeholder)
                        End If
                        ' Clears the loop variable only; the entry stays in the list with its
                        ' rewritten Content.
                        tmpContentSetting = Nothing
                    Next
                End If

                ' Prefix, subject and suffix lists are dropped when unchanged but, unlike
                ' ScanDefault, do not set HasSetting here. A changed list counts only through the
                ' Info nodes it produces, which are checked further down.
                If .PrefixSettingList.Equals(oldScan.PrefixSettingList) Then
                    .PrefixSettingList = Nothing
                End If

                If .SubjectSettingList.Equals(oldScan.SubjectSettingList) Then
                    .SubjectSettingList = Nothing
                End If

                If .SuffixSettingList.Equals(oldScan.SuffixSettingList) Then
                    .SuffixSettingList = Nothing
                End If

                ' ScanDefault is the only non-list field that can make the message non-empty on
                ' its own.
                If .ScanDefault.Equals(oldScan.ScanDefault) Then
                    .ScanDefault = Nothing
                Else
                    HasSetting = True
                End If

                .SearchablePdfLanguageList = Nothing
            End With

            Dim serializedXml As String = CXmlSerializeUtility.GetSerializedXml(newScan, GetType(DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CScan), MessageNamespace)
            ' Restores the original CRLFs before the text is parsed; with PreserveWhitespace set
            ' below, they survive into the InnerXml used for the result.
            serializedXml = serializedXml.Replace(placeholder, vbCrLf)

            Dim xmlDoc As New XmlDocument()
            ' With no resolver, loading the text does not fetch external DTDs or entities.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.PreserveWhitespace = True
            xmlDoc.LoadXml(serializedXml)
            Dim manager As New XmlNamespaceManager(xmlDoc.NameTable)
            manager.AddNamespace("m", MessageNamespace)

            Dim nodes As XmlNodeList
            Dim xmlParentNode As XmlNode
            Dim newElement As XmlElement
            Try

                ' serialize the array size
                nodes = xmlDoc.SelectNodes("//ContentInfo")
                ' Every matching node in the document is counted, but ArraySize goes only under
                ' the parent of the first match. For example, three ContentInfo nodes under one
                ' list element give <ArraySize>3</ArraySize> as that element's first child.
                If nodes.Count > 0 Then
                    xmlParentNode = nodes(0).ParentNode

                    newElement = xmlDoc.CreateElement("ArraySize")
                    newElement.InnerText = nodes.Count.ToString()
                    ' Inserting before FirstChild places ArraySize ahead of the entries it counts.
                    ' Any list that reaches this point also marks the message as non-empty.
                    xmlParentNode.InsertBefore(newElement, xmlParentNode.FirstChild)
                    HasSetting = True
                End If

                nodes = xmlDoc.SelectNodes("//SubjectInfo")
                ' Same ArraySize step for subject entries, counted across the whole document.
                If nodes.Count > 0 Then
                    xmlParentNode = nodes(0).ParentNode

                    newElement = xmlDoc.CreateElement("ArraySize")
                    newElement.InnerText = nodes.Count.ToString()
                    xmlParentNode.InsertBefore(newElement, xmlParentNode.FirstChild)
                    HasSetting = True
                End If

                nodes = xmlDoc.SelectNodes("//PrefixInfo")
                ' Same ArraySize step for prefix entries.
                If nodes.Count > 0 Then
                    xmlParentNode = nodes(0).ParentNode

                    newElement = xmlDoc.CreateElement("ArraySize")
                    newElement.InnerText = nodes.Count.ToString()
                    xmlParentNode.InsertBefore(newElement, xmlParentNode.FirstChild)
                    HasSetting = True
                End If

                nodes = xmlDoc.SelectNodes("//SuffixInfo")
                ' Same ArraySize step for suffix entries.
                If nodes.Count > 0 Then
                    xmlParentNode = nodes(0).ParentNode

                    newElement = xmlDoc.CreateElement("ArraySize")
                    newElement.InnerText = nodes.Count.ToString()
                    xmlParentNode.InsertBefore(newElement, xmlParentNode.FirstChild)
                    HasSetting = True
                End If

                If HasSetting Then
                    ' Rebuilds the message from the inner content of the first Scan element and
                    ' wraps it in a bare <Scan> tag, so attributes and namespace declarations on
                    ' the serialized root are not carried over. ArraySize elements added above are
                    ' part of this content.
                    serializedXml = "<Scan>" & xmlDoc.SelectSingleNode("//Scan").InnerXml & "</Scan>"
                    ' "Setting" becomes "Info" inside the tags only; text values stay as they are.
                    serializedXml = System.Text.RegularExpressions.Regex.Replace(serializedXml, "<[^>]*>", Function(m) m.Value.Replace("Setting", "Info"))
                Else
                    ' Nothing differed from oldScan, so the caller gets an empty string instead of
                    ' an empty Scan element.
                    serializedXml = ""
                End If

            Catch ex As Exception
                ' Rethrows with the original stack trace, and the Finally block still runs as the
                ' exception leaves the method.
                Throw
            Finally
                ' Locals are released whether the method returns or throws. serializedXml is left
                ' alone because it is the result.
                xmlDoc = Nothing
                nodes = Nothing
                manager = Nothing
                xmlParentNode = Nothing
                newElement = Nothing
                newScan = Nothing
            End Try

            Return serializedXml
        End Function

        ''' <summary>
        ''' Get message of WeeklyTimer.
        ''' </summary>
        ''' <param name="WeeklyTimer">object information</param>
        ''' <param name="MessageNamespace">namespace of messages.</param>
        ''' <returns>Message of WeeklyTimer.string.</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingWeeklyTimerMessage(ByVal WeeklyTimer As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CWeeklyTimer, ByVal MessageNamespace As String) As String

            ' Builds the WeeklyTimer element by hand in a fixed order: Enable, an optional
            ' OffPowerMode, the edited weekly entries, LunchTime, OverTime and LearningSetting.
            Dim infoBuilder As New System.Text.StringBuilder
            Dim setting As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim settingIndex As Integer = 0

            infoBuilder.Append("<WeeklyTimer>")
            ' Enable is lowercased before it is written, so a stored "True" is sent as "true".
            infoBuilder.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.Enable.ToLower()))
            ' OffPowerMode is written only when the timer is on.
            If (WeeklyTimer.IsEnable) Then
                infoBuilder.Append(String.Format("<OffPowerMode>{0}</OffPowerMode>", WeeklyTimer.OffPowerMode))
            End If

            ' The first pass counts edited entries so that ArraySize matches the number of
            ' WeeklyTimerSetting elements the second pass writes. For example, seven entries with
            ' two edited give <ArraySize>2</ArraySize> followed by two entries. Unedited entries
            ' are left out entirely.
            For Each countSetting As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting In WeeklyTimer.WeeklyTimerSettingList
                If countSetting.IsEditFlag Then
                    settingIndex = (settingIndex + 1)
                End If
            Next

            infoBuilder.Append("<WeeklyTimerSettingList>")
            infoBuilder.Append(String.Format("<ArraySize>{0}</ArraySize>", settingIndex))

            For i As Integer = 0 To WeeklyTimer.WeeklyTimerSettingList.Count - 1 Step 1
                setting = WeeklyTimer.WeeklyTimerSettingList.Item(i)
                If setting.IsEditFlag = True Then
                    infoBuilder.Append("<WeeklyTimerSetting>")
                    infoBuilder.Append(String.Format("<Enable>{0}</Enable>", setting.Enable.ToLower))
                    infoBuilder.Append(String.Format("<Week>{0}</Week>", setting.Week))
                    infoBuilder.Append("<OnTime>")
                    ' Each time is split into Hour and Minute elements taken from the entry's
                    ' OnTime and OffTime values.
                    infoBuilder.Append(String.Format("<Hour>{0}</Hour>", setting.OnTime.Hour))
                    infoBuilder.Append(String.Format("<Minute>{0}</Minute>", setting.OnTime.Minute))
                    infoBuilder.Append("</OnTime>")
                    infoBuilder.Append("<OffTime>")
                    infoBuilder.Append(String.Format("<Hour>{0}</Hour>", setting.OffTime.Hour))
                    infoBuilder.Append(String.Format("<Minute>{0}</Minute>", setting.OffTime.Minute))
                    infoBuilder.Append("</OffTime>")
                    infoBuilder.Append("</WeeklyTimerSetting>")
                End If
            Next
            infoBuilder.Append("</WeeklyTimerSettingList>")

            ' LunchTime is always written with its flag and both times, whatever its Enable value
            ' is.
            infoBuilder.Append("<LunchTime>")
            infoBuilder.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.LunchTime.Enable.ToLower()))
            infoBuilder.Append("<OnTime>")
            infoBuilder.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimer.LunchTime.OnTime.Hour))
            infoBuilder.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimer.LunchTime.OnTime.Minute))
            infoBuilder.Append("</OnTime>")
            infoBuilder.Append("<OffTime>")
            infoBuilder.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimer.LunchTime.OffTime.Hour))
            infoBuilder.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimer.LunchTime.OffTime.Minute))
            infoBuilder.Append("</OffTime>")
            infoBuilder.Append("</LunchTime>")

            infoBuilder.Append("<OverTime>")
            infoBuilder.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.OverTime.Enable.ToLower()))
            ' The overtime password goes through ToSafeHtml before it is placed between the tags.
            infoBuilder.Append(String.Format("<Password>{0}</Password>", ToSafeHtml(WeeklyTimer.OverTime.Password)))
            infoBuilder.Append("</OverTime>")


            infoBuilder.Append("<LearningSetting>")
            ' Unlike the other Enable values in this method, LearningSetting.Enable is written as
            ' stored, without lowercasing.
            infoBuilder.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.LearningSetting.Enable))
            infoBuilder.Append(String.Format("<AutoAdjustmentLevel>{0}</AutoAdjustmentLevel>", WeeklyTimer.LearningSetting.AutoAdjustmentLevel))
            ' UsageDataClear is included only when IsUsageDataClear is set; otherwise
            ' LearningSetting carries just Enable and AutoAdjustmentLevel.
            If WeeklyTimer.LearningSetting.IsUsageDataClear Then
                infoBuilder.Append(String.Format("<UsageDataClear>{0}</UsageDataClear>", WeeklyTimer.LearningSetting.UsageDataClear))
            End If
            infoBuilder.Append("</LearningSetting>")

            infoBuilder.Append("</WeeklyTimer>")

            Return infoBuilder.ToString()
        End Function

        ''' <summary>
        ''' Get TSI permanent setting message.
        ''' </summary>
        ''' <param name="Tsi">TSI permanent setting.</param>
        ''' <param name="MessageNamespace">Message namespace.</param>
        ''' <returns>TSI permanent setting message.</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingTsiMessage(ByVal Tsi As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CTsi, ByVal MessageNamespace As String) As String

            ' Builds TsiConfiguration from the two top-level values and the full TSI list. Each
            ' entry is formatted by GetTsiSettingMessage, so the entry layout is defined in one
            ' place.
            Dim infoBuilder As New System.Text.StringBuilder
            Dim setting As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CTsiSetting

            infoBuilder.Append("<TsiConfiguration>")
            infoBuilder.Append(String.Format("<Enable>{0}</Enable>", Tsi.Enable.ToLower()))
            infoBuilder.Append(String.Format("<NotExistSpecifiedBox>{0}</NotExistSpecifiedBox>", Tsi.NotExistSpecifiedBox))


            infoBuilder.Append("<TsiList>")
            ' ArraySize is the full list count because every entry is written, with no filtering.
            ' An empty list gives <ArraySize>0</ArraySize> and no Tsi elements.
            infoBuilder.Append(String.Format("<ArraySize>{0}</ArraySize>", Tsi.TsiList.Count))
            For Each setting In Tsi.TsiList
                infoBuilder.Append(GetTsiSettingMessage(setting, MessageNamespace))
            Next
            infoBuilder.Append("</TsiList>")

            infoBuilder.Append("</TsiConfiguration>")

            Return infoBuilder.ToString()
        End Function

        ''' <summary>
        ''' Get TSI setting message.
        ''' </summary>
        ''' <param name="TsiSetting">TSI setting object.</param>
        ''' <param name="MessageNamespace">Message namespace.</param>
        ''' <returns>TSI setting message.</returns>
        ''' <remarks></remarks>
        Public Shared Function GetTsiSettingMessage(ByVal TsiSetting As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CTsiSetting, ByVal MessageNamespace As String) As String
            ' Each Tsi element holds its Index and Destination, the TsiInfo text unless the
            ' destination is none, and at most one target number chosen by destination type.
            Dim infoBuilder As New System.Text.StringBuilder

            infoBuilder.Append("<Tsi>")
            infoBuilder.Append(String.Format("<Index>{0}</Index>", TsiSetting.Index))
            infoBuilder.Append(String.Format("<Destination>{0}</Destination>", TsiSetting.Destination))

            ' TsiInfo goes through ToSafeHtml, while Index and Destination are inserted as stored.
            If Not TsiSetting.IsDestinationNone Then
                infoBuilder.Append(String.Format("<TsiInfo>{0}</TsiInfo>", ToSafeHtml(TsiSetting.TsiInfo)))
            End If

            ' The checks run in the order abbreviated, group, box and stop at the first match. A
            ' destination that is none of these gets no number element.
            If TsiSetting.IsDestinationAbbr Then
                infoBuilder.Append(String.Format("<AbbrNo>{0}</AbbrNo>", TsiSetting.AbbrNo))
            ElseIf TsiSetting.IsDestinationGroupAbbr Then
                infoBuilder.Append(String.Format("<GroupAbbrNo>{0}</GroupAbbrNo>", TsiSetting.GroupAbbrNo))
            ElseIf TsiSetting.IsDestinationBox Then
                infoBuilder.Append(String.Format("<BoxNo>{0}</BoxNo>", TsiSetting.BoxNo))
            End If
            infoBuilder.Append("</Tsi>")

            Return infoBuilder.ToString()
        End Function

        ''' <summary>
        ''' Get TSI setting message.
        ''' </summary>
        ''' <param name="TsiSetting">TSI setting object.</param>
        ''' <param name="MessageNamespace">Message namespace.</param>
        ''' <returns>TSI setting message.</returns>
        ''' <remarks></remarks>
        Public Shared Function GetTsi2SettingMessage(ByVal TsiSetting As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CTsiSetting, ByVal MessageNamespace As String) As String
            ' Produces the same Tsi element as GetTsiSettingMessage, but for a single entry
            ' wrapped in TsiConfiguration and TsiConfiguration2, and with no ArraySize.
            Dim infoBuilder As New System.Text.StringBuilder

            infoBuilder.Append("<TsiConfiguration>")
            infoBuilder.Append("<TsiConfiguration2>")
            infoBuilder.Append("<Tsi>")
            infoBuilder.Append(String.Format("<Index>{0}</Index>", TsiSetting.Index))
            infoBuilder.Append(String.Format("<Destination>{0}</Destination>", TsiSetting.Destination))

            If Not TsiSetting.IsDestinationNone Then
                infoBuilder.Append(String.Format("<TsiInfo>{0}</TsiInfo>", ToSafeHtml(TsiSetting.TsiInfo)))
            End If

            ' Same destination rule as GetTsiSettingMessage: only the first matching type adds its
            ' number.
            If TsiSetting.IsDestinationAbbr Then
                infoBuilder.Append(String.Format("<AbbrNo>{0}</AbbrNo>", TsiSetting.AbbrNo))
            ElseIf TsiSetting.IsDestinationGroupAbbr Then
                infoBuilder.Append(String.Format("<GroupAbbrNo>{0}</GroupAbbrNo>", TsiSetting.GroupAbbrNo))
            ElseIf TsiSetting.IsDestinationBox Then
                infoBuilder.Append(String.Format("<BoxNo>{0}</BoxNo>", TsiSetting.BoxNo))
            End If
            infoBuilder.Append("</Tsi>")
            infoBuilder.Append("</TsiConfiguration2>")
            infoBuilder.Append("</TsiConfiguration>")

            Return infoBuilder.ToString()
        End Function

        ''' <summary>
        ''' Get message of working day setting
        ''' </summary>
        ''' <param name="WorkingDaySettingCollection">working day setting list</param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetWorkingDaySettingListMessage(ByVal WorkingDaySettingCollection As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CWorkingDaySettingCollection, ByVal MessageNamespace As String) As String
            ' ArraySize is the collection's Count, and every WorkingDay in it follows with its Day
            ' and a lowercased Enable. An empty collection gives ArraySize 0 and no entries.
            Dim infoBuilder As New System.Text.StringBuilder

            infoBuilder.Append("<WorkingDaySettingList>")
            infoBuilder.Append(String.Format("<ArraySize>{0}</ArraySize>", WorkingDaySettingCollection.Count))

            Dim workingDay As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CWorkingDay
            For Each workingDay In WorkingDaySettingCollection
                infoBuilder.Append("<WorkingDay>")
                infoBuilder.Append(String.Format("<Day>{0}</Day>", workingDay.Day))
                infoBuilder.Append(String.Format("<Enable>{0}</Enable>", workingDay.Enable.ToLower()))
                infoBuilder.Append("</WorkingDay>")
            Next

            infoBuilder.Append("</WorkingDaySettingList>")
            Return infoBuilder.ToString()
        End Function

        ''' <summary>
        ''' Get message of permanent setting of fax.
        ''' </summary>
        ''' <param name="PermanentFax">permanent fax of device</param>
        ''' <param name="MessageNamespace">message namespace</param>
        ''' <returns>permanent setting message</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingFaxMessage(ByVal PermanentFax As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CPermanentFax, ByVal MessageNamespace As String) As String
            ' Builds the Fax element from fixed sections in this order: FaxID, Information,
            ' FaxSender, CircuitParameter, SendReceiveMode, Forwarding and MultiLinesSetting.
            Dim infoBuilder As New System.Text.StringBuilder
            Dim i As Integer

            'Fax ID
            infoBuilder.Append("<Fax>")
            ' Only the FaxID name passes through ToSafeHtml; the ID is inserted as it is.
            infoBuilder.Append(String.Format(
                                                "<FaxID>" & _
                                                        "<ID>{0}</ID>" & _
                                                        "<Name>{1}</Name>" & _
                                                 "</FaxID>", _
                                                PermanentFax.FaxID.ID, _
                                                ToSafeHtml(PermanentFax.FaxID.Name)))
            'Information
            infoBuilder.Append(String.Format(
                                                "<Information>" & _
                                                        "<Tti>{0}</Tti>" & _
                                                        "<FontHeight>{1}</FontHeight>" & _
                                                        "<PrintReceiversName>{2}</PrintReceiversName>" & _
                                                        "<Rti>{3}</Rti>" & _
                                                  "</Information>", _
                                                PermanentFax.Information.Tti, _
                                                PermanentFax.Information.FontHeight, _
                                                PermanentFax.Information.PrintReceiversName, _
                                                PermanentFax.Information.Rti))
            'FaxSender
            infoBuilder.Append("<FaxSender>")
            infoBuilder.Append(String.Format("<Default>{0}</Default>", PermanentFax.FaxSender.DefaultVal))
            infoBuilder.Append("<FaxSenderInfoList>")
            ' ArraySize counts every sender entry, and the loop below writes one FaxSenderInfo for
            ' each entry with no filtering.
            infoBuilder.Append(String.Format("<ArraySize>{0}</ArraySize>", PermanentFax.FaxSender.FaxSenderInfoList.Count))

            For i = 0 To PermanentFax.FaxSender.FaxSenderInfoList.Count - 1 Step 1
                infoBuilder.Append("<FaxSenderInfo>")
                ' Index comes from the loop position, counted from one, not from the entry itself;
                ' the third entry gets <Index>3</Index>.
                infoBuilder.Append(String.Format("<Index>{0}</Index>", i + 1))
                ' Entry is lowercased like the other boolean-style strings, and the sender name
                ' goes through ToSafeHtml.
                infoBuilder.Append(String.Format("<Entry>{0}</Entry>", PermanentFax.FaxSender.FaxSenderInfoList(i).Entry.ToLower()))
                infoBuilder.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(PermanentFax.FaxSender.FaxSenderInfoList(i).Name)))
                infoBuilder.Append("</FaxSenderInfo>")
            Next

            infoBuilder.Append("</FaxSenderInfoList>")
            infoBuilder.Append("</FaxSender>")

            'Circuit Parameter
            infoBuilder.Append("<CircuitParameter>")
            infoBuilder.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.CircuitParameter.DialType))
            infoBuilder.Append(String.Format("<ReceiveType>{0}</ReceiveType>", PermanentFax.CircuitParameter.ReceiveType))
            infoBuilder.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.CircuitParameter.NumberOfReceive))
            infoBuilder.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.CircuitParameter.TimeOfReceive))
            infoBuilder.Append(String.Format("<NumberOfReDial>{0}</NumberOfReDial>", PermanentFax.CircuitParameter.NumberOfReDial))
            infoBuilder.Append(String.Format("<IntervalOfReDial>{0}</IntervalOfReDial>", PermanentFax.CircuitParameter.IntervalOfReDial))
            ' The outer telephone Sound flag is lowercased, while CallTime is written as stored.
            infoBuilder.Append(String.Format(
                                                "<OuterTelephone>" & _
                                                        "<Sound>{0}</Sound>" & _
                                                        "<CallTime>{1}</CallTime>" & _
                                                 "</OuterTelephone>", _
                                                PermanentFax.CircuitParameter.OuterTelephone.Sound.ToLower(),
                                                PermanentFax.CircuitParameter.OuterTelephone.CallTime))
            ' AutoCircuitChange and AnsweringDevice are lowercased, but TelFaxVoiceCheck between
            ' them is not.
            infoBuilder.Append(String.Format("<AutoCircuitChange>{0}</AutoCircuitChange>", PermanentFax.CircuitParameter.AutoCircuitChange.ToLower()))
            infoBuilder.Append(String.Format("<TelFaxVoiceCheck>{0}</TelFaxVoiceCheck>", PermanentFax.CircuitParameter.TelFaxVoiceCheck))
            infoBuilder.Append(String.Format("<AnsweringDevice>{0}</AnsweringDevice>", PermanentFax.CircuitParameter.AnsweringDevice.ToLower()))
            infoBuilder.Append(String.Format(
                                                "<CircuitMonitorSound>" & _
                                                        "<Enable>{0}</Enable>" & _
                                                        "<ReceiveVolume>{1}</ReceiveVolume>" & _
                                                        "<SendVolume>{2}</SendVolume>" & _
                                                 "</CircuitMonitorSound>", _
                                                PermanentFax.CircuitParameter.CircuitMonitorSound.Enable.ToLower(),
                                                PermanentFax.CircuitParameter.CircuitMonitorSound.ReceiveVolume,
                                                PermanentFax.CircuitParameter.CircuitMonitorSound.SendVolume))
            infoBuilder.Append(String.Format("<ExternalPhoneSeparation>{0}</ExternalPhoneSeparation>", PermanentFax.CircuitParameter.ExternalPhoneSeparation))
            infoBuilder.Append("</CircuitParameter>")

            'Send Receive Mode
            infoBuilder.Append("<SendReceiveMode>")
            infoBuilder.Append(String.Format("<ReceivePrintPermission>{0}</ReceivePrintPermission>", PermanentFax.SendReceiveMode.ReceivePrintPermission))
            infoBuilder.Append("</SendReceiveMode>")

            'Permanent Forwarding
            infoBuilder.Append("<Forwarding>")
            infoBuilder.Append(String.Format("<LineType>{0}</LineType>", PermanentFax.Forwarding.LineType))

            ' Kind and its target are written only when Condition is not "None". A Direct kind
            ' carries the To text, Abbr or Group carries TargetNo, and any other kind carries Kind
            ' alone. Condition itself is always written after them.
            If PermanentFax.Forwarding.Condition <> "None" Then
                infoBuilder.Append(String.Format("<Kind>{0}</Kind>", PermanentFax.Forwarding.Kind))
                If PermanentFax.Forwarding.Kind = "Direct" Then
                    infoBuilder.Append(String.Format("<To>{0}</To>", ToSafeHtml(PermanentFax.Forwarding.ToInfo)))
                ElseIf PermanentFax.Forwarding.Kind = "Abbr" Or PermanentFax.Forwarding.Kind = "Group" Then
                    infoBuilder.Append(String.Format("<TargetNo>{0}</TargetNo>", PermanentFax.Forwarding.TargetNo))
                End If
            End If
            infoBuilder.Append(String.Format("<Condition>{0}</Condition>", PermanentFax.Forwarding.Condition))
            infoBuilder.Append("</Forwarding>")

            'MultiLinesSetting
            infoBuilder.Append("<MultiLinesSetting>") 'No need to check DO value before setting to PSA message, adujst by widget.
            infoBuilder.Append("<CircuitParameter>")
            ' The multi-line CircuitParameter holds only dial type, receive count and time, and
            ' the monitor-sound flag, a smaller set than the main CircuitParameter above.
            infoBuilder.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter.DialType))
            infoBuilder.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter.NumberOfReceive))
            infoBuilder.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter.TimeOfReceive))
            infoBuilder.Append(String.Format(
                                                "<CircuitMonitorSound>" & _
                                                        "<Enable>{0}</Enable>" & _
                                                 "</CircuitMonitorSound>", _
                                               PermanentFax.MultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable.ToLower()))
            infoBuilder.Append("</CircuitParameter>")
            infoBuilder.Append("<Function>")
            infoBuilder.Append(String.Format("<PcFaxSetting>{0}</PcFaxSetting>", PermanentFax.MultiLinesSetting.MultiLinesFunction.PcFaxSetting))
            ' NumberDisplay and NameDisplay are lowercased; PcFaxSetting is written as stored.
            infoBuilder.Append(String.Format("<NumberDisplay>{0}</NumberDisplay>", PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay.ToLower()))
            infoBuilder.Append(String.Format("<NameDisplay>{0}</NameDisplay>", PermanentFax.MultiLinesSetting.MultiLinesFunction.NameDisplay.ToLower()))
            infoBuilder.Append("</Function>")
            ' LineSetting wraps a single Line2Setting value.
            infoBuilder.Append(String.Format("<LineSetting><Line2Setting>{0}</Line2Setting></LineSetting>", PermanentFax.MultiLinesSetting.LineSetting.Line2Setting))
            infoBuilder.Append(String.Format("<MultiLinesFaxID>{0}</MultiLinesFaxID>", PermanentFax.MultiLinesSetting.MultiLinesFaxID))
            infoBuilder.Append("</MultiLinesSetting>")
            'MultiLinesSetting End

            infoBuilder.Append("</Fax>")

            Return infoBuilder.ToString()
        End Function


        ''' <summary>
        ''' Get message of admin permanent setting.
        ''' </summary>
        ''' <param name="Admin">object</param>
        ''' <param name="MessageNamespace">namespace of  message.</param>
        ''' <param name="isSSL">ssl</param>
        ''' <returns>Message string of admin permanent setting.</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingAdminMessage(ByVal Admin As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CAdmin, ByVal MessageNamespace As String, ByVal isSSL As Boolean) As String
            ' Sends only the administrator's name, internal telephone and address, each passed
            ' through ToSafeHtml.
            Dim infoBuilder As New System.Text.StringBuilder
            infoBuilder.Append("<Admin>")
            infoBuilder.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(Admin.Name)))
            infoBuilder.Append(String.Format("<InternalTelephone>{0}</InternalTelephone>", ToSafeHtml(Admin.InternalTelephone)))
            infoBuilder.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(Admin.Address)))
            infoBuilder.Append("</Admin>")
            Return infoBuilder.ToString()
        End Function


        ''' <summary>
        ''' Get message of permanent setting of system.
        ''' </summary>
        ''' <param name="SystemPermanentSetting"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingSystemMessage(ByVal SystemPermanentSetting As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CSystemPermanentSetting, ByVal MessageNamespace As String) As String
            ' Only the device name and address are sent under System, both passed through
            ' ToSafeHtml.
            Dim infoBuilder As New System.Text.StringBuilder

            infoBuilder.Append("<System>")
            infoBuilder.Append("<DeviceNameAddrSetting>")
            infoBuilder.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Name)))
            infoBuilder.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Address)))
            infoBuilder.Append("</DeviceNameAddrSetting>")

            infoBuilder.Append("</System>")

            Return infoBuilder.ToString()
        End Function

        ''' <summary>
        ''' Get message of permanent setting of power.
        ''' </summary>
        ''' <param name="Power"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingPowerMessage(ByVal Power As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CPower, ByVal MessageNamespace As String) As String
            ' Builds the Power element in a fixed order. Only SleepMode.Enable is lowercased; the
            ' DeepSleep and AutoPowerOff Enable values are written as stored.
            Dim infoBuilder As New System.Text.StringBuilder

            infoBuilder.Append("<Power>")
            infoBuilder.Append(String.Format("<LowPower><Value>{0}</Value></LowPower>", Power.LowPower.Value))
            infoBuilder.Append("<SleepMode>")
            infoBuilder.Append(String.Format("<Enable>{0}</Enable>", Power.SleepMode.Enable.ToLower()))
            infoBuilder.Append(String.Format("<Value>{0}</Value>", Power.SleepMode.Value))
            infoBuilder.Append("</SleepMode>")


            infoBuilder.Append("<DeepSleep>")
            infoBuilder.Append(String.Format("<Enable>{0}</Enable>", Power.DeepSleep.Enable))
            infoBuilder.Append("</DeepSleep>")

            infoBuilder.Append(String.Format("<SavePowerKey>{0}</SavePowerKey>", Power.SavePowerKey))
            infoBuilder.Append("<AutoPowerOff>")
            infoBuilder.Append(String.Format("<Enable>{0}</Enable>", Power.AutoPowerOff.Enable))

            ' The AutoPowerOff time is always included, split into Hour and Minute, whether or not
            ' the feature is enabled.
            infoBuilder.Append("<Time>")
            infoBuilder.Append(String.Format("<Hour>{0}</Hour>", Power.AutoPowerOff.Time.Hour))
            infoBuilder.Append(String.Format("<Minute>{0}</Minute>", Power.AutoPowerOff.Time.Minute))
            infoBuilder.Append("</Time>")

            infoBuilder.Append("</AutoPowerOff>")
            ' FaxScanPowerSave and ElectrostaticSensor come after AutoPowerOff as single values at
            ' the end of Power.
            infoBuilder.Append(String.Format("<FaxScanPowerSave>{0}</FaxScanPowerSave>", Power.FaxScanPowerSave))
            infoBuilder.Append(String.Format("<ElectrostaticSensor>{0}</ElectrostaticSensor>", Power.ElectrostaticSensor))
            infoBuilder.Append("</Power>")

            Return infoBuilder.ToString()
        End Function

        ''' <summary>
        ''' Get the message of AuthUserSetting.
        ''' </summary>
        ''' <param name="AuthUserSetting">AuthUserSetting data object.</param>
        ''' <param name="MessageNamespace">message of namespace</param>
        ''' <returns>The message of AuthUserSetting.</returns>
        ''' <remarks></remarks>
        Public Shared Function GetAuthUserSettingMessage(ByVal AuthUserSetting As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CAuthUserSetting, ByVal MessageNamespace As String, ByVal HasTrack As Boolean, ByVal IsDelPassword As Boolean) As String
            ' Fields are cleared on the object returned by Copy, which is then serialized and
            ' patched as text.
            Dim newAuthUserSetting As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CAuthUserSetting = AuthUserSetting.Copy()

            Try

                ' Equals is called on the UserType value itself, so a UserType of Nothing throws
                ' here, and the Catch below then returns an empty string.
                If newAuthUserSetting.UserType.Equals("Public") Then
                    ' if it's public user, overwrite password set to false.
                    newAuthUserSetting.OverWritePassword = "false"
                    ' Public users never carry track data in this message.
                    newAuthUserSetting.TrackID = Nothing
                    newAuthUserSetting.TrackName = Nothing
                Else
                    If newAuthUserSetting.TrackID = String.Empty Then
                        newAuthUserSetting.TrackID = Nothing
                    End If
                    ' TrackID ends up Nothing on both branches, for public and other users alike.
                    ' TrackName is kept for non-public users unless HasTrack is False.
                    newAuthUserSetting.TrackID = Nothing
                End If
                ' Without track support, both track fields are cleared regardless of user type.
                If Not HasTrack Then
                    newAuthUserSetting.TrackID = Nothing
                    newAuthUserSetting.TrackName = Nothing
                End If

                ' An empty password becomes Nothing only when IsDelPassword is set; otherwise the
                ' empty string stays in the object that is serialized.
                If newAuthUserSetting.Password = String.Empty Then
                    If IsDelPassword Then
                        newAuthUserSetting.Password = Nothing
                    End If
                End If

                'send nothing
                If Not newAuthUserSetting.BoxNumberLimit.IsLimitOn Then
                    ' Each limit value is cleared when its limit is switched off, so only active
                    ' limits carry a number. The same rule applies to black-and-white, color and
                    ' total print limits below.
                    newAuthUserSetting.BoxNumberLimit.Limit = Nothing
                End If

                If Not newAuthUserSetting.BwPrint.IsLimitOn Then
                    newAuthUserSetting.BwPrint.Limit = Nothing
                End If
                If Not newAuthUserSetting.ColorPrint.IsLimitOn Then
                    newAuthUserSetting.ColorPrint.Limit = Nothing
                End If
                If Not newAuthUserSetting.TotalPrint.IsLimitOn Then
                    newAuthUserSetting.TotalPrint.Limit = Nothing
                End If

                ' Public users lose IconID and AuthNo, while other users lose the color-print job
                ' limit flag instead.
                If "Public".Equals(newAuthUserSetting.UserType) Then
                    newAuthUserSetting.IconID = Nothing
                    newAuthUserSetting.AuthNo = Nothing
                Else
                    newAuthUserSetting.FunctionLimit.EnablePrintColorJobLimit = Nothing
                End If

                ' An empty IconID is treated the same as no IconID.
                If newAuthUserSetting.IconID IsNot Nothing AndAlso newAuthUserSetting.IconID.Length = 0 Then
                    newAuthUserSetting.IconID = Nothing
                End If

                ' Card and biometric authentication data are always removed from this message.
                If Not newAuthUserSetting.CardAuthData Is Nothing Then
                    newAuthUserSetting.CardAuthData = Nothing
                End If

                If Not newAuthUserSetting.BiometricAuthData Is Nothing Then
                    newAuthUserSetting.BiometricAuthData = Nothing
                End If


                Dim result As String = CXmlSerializeUtility.GetSerializedXml(newAuthUserSetting, GetType(DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CAuthUserSetting), MessageNamespace)

                ' ArraySize is added as text just before the first <ReferLicenceGroup> tag,
                ' counting the ReferGroupList entries. For example, two groups give
                ' <ArraySize>2</ArraySize><ReferLicenceGroup>. A result of -1 (tag absent) or 0
                ' skips the insert.
                Dim foundIndex As Integer = result.IndexOf("<ReferLicenceGroup>")

                If foundIndex > 0 Then
                    result = result.Insert(foundIndex, String.Format("<ArraySize>{0}</ArraySize>", newAuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count))
                End If

                ' A self-closing TrackName tag is expanded into an open and close pair; only that
                ' exact spelling is matched.
                result = result.Replace("<TrackName />", "<TrackName></TrackName>")

                Return result

            Catch ex As Exception
                ' Any failure while clearing fields, serializing or patching gives the caller an
                ' empty string instead of an exception.
                Return ""
            Finally

            End Try
        End Function

#End Region

    End Class

End Namespace
