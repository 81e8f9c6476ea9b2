' Turns in-memory permanent device settings (weekly timer, TSI destinations, working days, paper
' handling, fax, admin, system name and panel keys) into XML fragment strings by appending tags to
' a StringBuilder in a fixed order. Each shared function stands alone and keeps no state between
' calls, so they can be called in any order. GetPermanentSettingTsiMessage builds its list by
' calling GetTsiSettingMessage once per entry. Free-text values are passed through ToSafeHtml
' before insertion, while enum-like and numeric values are formatted as held. The fax builder is
' the one place that hands a sub-object to CXmlSerializeUtility together with MessageNamespace.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent

Namespace Utility
    Partial Public Class CMessageUtility

#Region "Public Methods"
        ''' <summary>
        ''' Walks WeeklyTimerSettingList twice: the first pass counts the edited entries and the
        ''' second writes them, so ArraySize can be written before the elements it describes.
        ''' </summary>
        Public Shared Function GetPermanentSettingWeeklyTimerMessage(ByVal WeeklyTimer As CWeeklyTimer, ByVal MessageNamespace As String) As String
            Dim sendText As New System.Text.StringBuilder
            ' Holds the number of entries whose IsEditFlag is set; it becomes the ArraySize value,
            ' not the total list length.
            Dim count As Integer
            count = 0

            sendText.Append("<WeeklyTimer>")
            ' Enable is lowercased before insertion, so a held "True" goes out as "true"; the
            ' other Enable fields in this file follow the same ToLower pattern unless noted.
            sendText.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.Enable.ToLower))
            ' OffPowerMode is written only when the timer is enabled, so a disabled timer sends
            ' Enable followed directly by the setting list.
            If WeeklyTimer.IsEnable Then

                sendText.Append(String.Format("<OffPowerMode>{0}</OffPowerMode>", WeeklyTimer.OffPowerMode))

            End If

            ' Example: with seven entries where only Monday and Friday are marked edited, count
            ' ends at 2.
            For Each item As CWeeklyTimerSetting In WeeklyTimer.WeeklyTimerSettingList
                If item.IsEditFlag Then
                    count = count + 1
                End If
            Next

            sendText.Append("<WeeklyTimerSettingList>")
            ' This value has to match the number of WeeklyTimerSetting elements that the next loop
            ' writes, and both loops use the same IsEditFlag test. When no entry is edited, this
            ' writes ArraySize 0 and an empty list element.
            sendText.Append(String.Format("<ArraySize>{0}</ArraySize>", count))

            For i As Integer = 0 To WeeklyTimer.WeeklyTimerSettingList.Count - 1
                Dim CWeeklyTimerSetting As CWeeklyTimerSetting = WeeklyTimer.WeeklyTimerSettingList(i)

                ' Entries that are not edited are skipped entirely, and no position or index
                ' element is written, so each emitted entry is identified only by its Week value.
                If CWeeklyTimerSetting.IsEditFlag Then

                    sendText.Append("<WeeklyTimerSetting>")
                    sendText.Append(String.Format("<Enable>{0}</Enable>", CWeeklyTimerSetting.Enable.ToLower))
                    sendText.Append(String.Format("<Week>{0}</Week>", CWeeklyTimerSetting.Week))
                    sendText.Append("<OnTime>")
                    ' Hour and Minute use String.Format's default rendering of the held values,
                    ' and no padding is added here.
                    sendText.Append(String.Format("<Hour>{0}</Hour>", CWeeklyTimerSetting.OnTime.Hour))
                    sendText.Append(String.Format("<Minute>{0}</Minute>", CWeeklyTimerSetting.OnTime.Minute))
                    sendText.Append("</OnTime>")
                    sendText.Append("<OffTime>")
                    sendText.Append(String.Format("<Hour>{0}</Hour>", CWeeklyTimerSetting.OffTime.Hour))
                    sendText.Append(String.Format("<Minute>{0}</Minute>", CWeeklyTimerSetting.OffTime.Minute))
                    sendText.Append("</OffTime>")
                    sendText.Append("</WeeklyTimerSetting>")
                End If

            Next

            sendText.Append("</WeeklyTimerSettingList>")

            ' LunchTime is always written, whatever the weekly timer's Enable state, using the
            ' same OnTime/OffTime shape as each weekly entry.
            sendText.Append("<LunchTime>")
            sendText.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.LunchTime.Enable.ToLower))
            sendText.Append("<OnTime>")
            sendText.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimer.LunchTime.OnTime.Hour))
            sendText.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimer.LunchTime.OnTime.Minute))
            sendText.Append("</OnTime>")
            sendText.Append("<OffTime>")
            sendText.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimer.LunchTime.OffTime.Hour))
            sendText.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimer.LunchTime.OffTime.Minute))
            sendText.Append("</OffTime>")
            sendText.Append("</LunchTime>")

            sendText.Append("<OverTime>")
            sendText.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.OverTime.Enable.ToLower))
            ' Password is the only value in this method passed through ToSafeHtml. Every other
            ' value here goes into the XML exactly as formatted, so any markup characters in those
            ' values would land unescaped.
            sendText.Append(String.Format("<Password>{0}</Password>", ToSafeHtml(WeeklyTimer.OverTime.Password)))
            sendText.Append("</OverTime>")

            sendText.Append("<LearningSetting>")
            ' LearningSetting.Enable is written with its case unchanged, unlike the lowercased
            ' Enable fields above.
            sendText.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.LearningSetting.Enable))
            sendText.Append(String.Format("<AutoAdjustmentLevel>{0}</AutoAdjustmentLevel>", WeeklyTimer.LearningSetting.AutoAdjustmentLevel))
            ' UsageDataClear appears only when IsUsageDataClear is true; otherwise the element is
            ' left out of LearningSetting altogether.
            If WeeklyTimer.LearningSetting.IsUsageDataClear Then
                sendText.Append(String.Format("<UsageDataClear>{0}</UsageDataClear>", WeeklyTimer.LearningSetting.UsageDataClear))
            End If

            sendText.Append("</LearningSetting>")


            ' Closing tags mirror the opening order, because the element order of the whole
            ' fragment is fixed by the sequence of Append calls.
            sendText.Append("</WeeklyTimer>")

            Return sendText.ToString
        End Function
        ''' <summary>
        ''' Create message of Tsi
        ''' </summary>
        ''' <param name="Tsi">Setting condition</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <returns>Message of Tsi</returns>
        Public Shared Function GetPermanentSettingTsiMessage(ByVal Tsi As CTsi, ByVal MessageNamespace As String) As String
            ' Writes Enable, NotExistSpecifiedBox and a TsiList whose ArraySize is the full list
            ' count, since every entry is emitted.
            Dim SendText As New StringBuilder

            ' Set each element of Setting condition
            SendText.Append("<TsiConfiguration>")          'Tsi

            SendText.Append(String.Format("<Enable>{0}</Enable>", Tsi.Enable.ToLower))
            SendText.Append(String.Format("<NotExistSpecifiedBox>{0}</NotExistSpecifiedBox>", Tsi.NotExistSpecifiedBox))

            'TsiList
            SendText.Append("<TsiList>")
            ' This can use TsiList.Count directly because no entry is filtered out in the loop
            ' below. An empty list yields ArraySize 0 and an empty TsiList.
            SendText.Append(String.Format("<ArraySize>{0}</ArraySize>", Tsi.TsiList.Count))

            ' Each entry's XML comes from GetTsiSettingMessage with the same namespace, so a
            ' change to the per-entry format there also changes this list.
            For Each item As CTsiSetting In Tsi.TsiList    'v4.1 差分対応

                'Tsi
                SendText.Append(GetTsiSettingMessage(item, MessageNamespace))

            Next

            SendText.Append("</TsiList>")

            SendText.Append("</TsiConfiguration>")

            Return SendText.ToString
        End Function

        ''' <summary>
        ''' Create message of Tsi
        ''' </summary>
        ''' <param name="TsiSetting">Setting condition</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <returns>Message of Tsi</returns>
        Public Shared Function GetTsiSettingMessage(ByVal TsiSetting As CTsiSetting, ByVal MessageNamespace As String) As String
            ' Builds a single Tsi element. Index and Destination are always present, while TsiInfo
            ' and the number element depend on the destination type.
            Dim SendText As New StringBuilder

            'Tsi
            SendText.Append("<Tsi>")   'Tsi

            ' Set each element of Setting condition
            SendText.Append(String.Format("<Index>{0}</Index>", TsiSetting.Index))
            ' Destination is always written. The Is* checks that follow decide which of the other
            ' elements accompany it.
            SendText.Append(String.Format("<Destination>{0}</Destination>", TsiSetting.Destination))
            ' TsiInfo is left out only when the destination is none. Every other destination type
            ' carries it.
            If Not TsiSetting.IsDestinationNone Then
                SendText.Append(String.Format("<TsiInfo>{0}</TsiInfo>", TsiSetting.TsiInfo))
            End If

            ' The ElseIf chain writes at most one number element, tested in the order Abbr,
            ' GroupAbbr, Box. If none of the three tests is true, no number element appears.
            If TsiSetting.IsDestinationAbbr Then
                SendText.Append(String.Format("<AbbrNo>{0}</AbbrNo>", TsiSetting.AbbrNo))
            ElseIf TsiSetting.IsDestinationGroupAbbr Then
                SendText.Append(String.Format("<GroupAbbrNo>{0}</GroupAbbrNo>", TsiSetting.GroupAbbrNo))
            ElseIf TsiSetting.IsDestinationBox Then
                SendText.Append(String.Format("<BoxNo>{0}</BoxNo>", TsiSetting.BoxNo))
            End If

            SendText.Append("</Tsi>")

            Return SendText.ToString
        End Function
        ''' <summary>
        ''' Wraps a single Tsi entry in both TsiConfiguration and TsiConfiguration2, with no Enable
        ''' or ArraySize. The body between the Tsi tags repeats GetTsiSettingMessage line for line,
        ''' so a change to the entry format has to be made in both places.
        ''' </summary>
        Public Shared Function GetTsi2SettingMessage(ByVal TsiSetting As CTsiSetting, ByVal MessageNamespace As String) As String
            Dim SendText As New StringBuilder


            SendText.Append("<TsiConfiguration>")          'Tsi
            SendText.Append("<TsiConfiguration2>")
            SendText.Append("<Tsi>")   'Tsi

            ' Set each element of Setting condition
            SendText.Append(String.Format("<Index>{0}</Index>", TsiSetting.Index))
            SendText.Append(String.Format("<Destination>{0}</Destination>", TsiSetting.Destination))
            ' The same rule as the single-entry builder applies: TsiInfo is dropped only for a
            ' none destination.
            If Not TsiSetting.IsDestinationNone Then
                SendText.Append(String.Format("<TsiInfo>{0}</TsiInfo>", TsiSetting.TsiInfo))
            End If

            ' The same priority applies: Abbr, then GroupAbbr, then Box, writing at most one
            ' number.
            If TsiSetting.IsDestinationAbbr Then
                SendText.Append(String.Format("<AbbrNo>{0}</AbbrNo>", TsiSetting.AbbrNo))
            ElseIf TsiSetting.IsDestinationGroupAbbr Then
                SendText.Append(String.Format("<GroupAbbrNo>{0}</GroupAbbrNo>", TsiSetting.GroupAbbrNo))
            ElseIf TsiSetting.IsDestinationBox Then
                SendText.Append(String.Format("<BoxNo>{0}</BoxNo>", TsiSetting.BoxNo))
            End If

            SendText.Append("</Tsi>")

            SendText.Append("</TsiConfiguration2>")
            SendText.Append("</TsiConfiguration>")

            Return SendText.ToString
        End Function
        ''' <summary>
        ''' Create message of WorkingDaySettingList
        ''' </summary>
        ''' <param name="WorkingDaySettingCollection">Setting condition</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <returns>Message of WorkingDaySettingList</returns>
        Public Shared Function GetWorkingDaySettingListMessage(ByVal WorkingDaySettingCollection As CWorkingDaySettingCollection, ByVal MessageNamespace As String) As String
            ' Writes every CWorkingDay in the collection, each as a Day plus a lowercased Enable.
            Dim SendText As New StringBuilder

            'WorkingDaySettingList
            SendText.Append("<WorkingDaySettingList>")

            ' ArraySize comes from the collection's Count, and the loop writes every item, so the
            ' two always agree. An empty collection gives 0.
            SendText.Append(String.Format("<ArraySize>{0}</ArraySize>", WorkingDaySettingCollection.Count))

            For Each item As CWorkingDay In WorkingDaySettingCollection

                'WorkingDay
                SendText.Append("<WorkingDay>")

                ' Set each element of Setting condition
                SendText.Append(String.Format("<Day>{0}</Day>", item.Day))
                ' Enable is lowercased; Day is written as held.
                SendText.Append(String.Format("<Enable>{0}</Enable>", item.Enable.ToLower))

                SendText.Append("</WorkingDay>")

            Next

            SendText.Append("</WorkingDaySettingList>")

            Return SendText.ToString
        End Function

        ''' <summary>
        ''' Writes a single element whose free-text value is escaped through ToSafeHtml.
        ''' </summary>
        Public Shared Function GetPermanentSettingCommonPaperHandlingMessage(ByVal CommonPaperHandling As CCommonPaperHandling, ByVal MessageNamespace As String) As String
            Dim SendText As New StringBuilder

            SendText.Append("<CommonPaperHandling>")
            SendText.Append(String.Format("<ManualTrayPCPrintOverwrite>{0}</ManualTrayPCPrintOverwrite>", ToSafeHtml(CommonPaperHandling.ManualTrayPCPrintOverwrite)))
            SendText.Append("</CommonPaperHandling>")

            Return SendText.ToString
        End Function

        ''' <summary>
        ''' Create serialization character string of PermanentFax
        ''' </summary>
        ''' <param name="PermanentFax">Setting condition:PermanentFax[In]</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="IsMonochrome">Special setting item/feature control information </param>
        ''' <returns>Serialization character string by XML</returns>
        ''' <remarks>Exception by serialization failure</remarks>
        Public Shared Function GetPermanentSettingFaxMessage(ByVal PermanentFax As CPermanentFax, ByVal MessageNamespace As String _
                                                             , ByVal IsMonochrome As Boolean) As String

            ' Sections are appended in a fixed order: FaxID, Information, apportion values,
            ' FaxSender, CircuitParameter, an optional SendReceiveMode, Function, Forwarding,
            ' MultiLinesSetting and FaxSendCircuitSetting.
            Dim SendText As New StringBuilder

            SendText.Append("<Fax>")

            ' The ID is written raw and the Name is escaped, both inside one format string.
            SendText.Append(String.Format("<FaxID><ID>{0}</ID><Name>{1}</Name></FaxID>", PermanentFax.FaxID.ID, ToSafeHtml(PermanentFax.FaxID.Name)))

            ' The four Information values fill placeholders {0} to {3} by position, so reordering
            ' the tags means reordering the arguments to match.
            SendText.Append(String.Format("<Information><Tti>{0}</Tti><FontHeight>{1}</FontHeight><PrintReceiversName>{2}</PrintReceiversName><Rti>{3}</Rti></Information>" _
                                          , PermanentFax.Information.Tti, PermanentFax.Information.FontHeight, PermanentFax.Information.PrintReceiversName, PermanentFax.Information.Rti))
            SendText.Append(String.Format("<ReceiveInfoApportion>{0}</ReceiveInfoApportion>", PermanentFax.ReceiveInfoApportion))
            SendText.Append(String.Format("<SenderInfoApportion>{0}</SenderInfoApportion>", PermanentFax.SenderInfoApportion))

            SendText.Append("<FaxSender>")
            SendText.Append(String.Format("<Default>{0}</Default>", ToSafeHtml(PermanentFax.FaxSender.DefaultVal)))
            SendText.Append(String.Format("<Default2>{0}</Default2>", ToSafeHtml(PermanentFax.FaxSender.Default2)))
            SendText.Append(String.Format("<Default3>{0}</Default3>", ToSafeHtml(PermanentFax.FaxSender.Default3)))
            SendText.Append(String.Format("<Default4>{0}</Default4>", ToSafeHtml(PermanentFax.FaxSender.Default4)))
            SendText.Append("<FaxSenderInfoList>")

            ' ArraySize is the full sender list count, and the loop below writes every entry, so
            ' the two match.
            SendText.Append(String.Format("<ArraySize>{0}</ArraySize>", PermanentFax.FaxSender.FaxSenderInfoList.Count))

            Dim i As Integer
            For i = 0 To PermanentFax.FaxSender.FaxSenderInfoList.Count - 1
                SendText.Append("<FaxSenderInfo>")
                ' Index is generated from the loop position plus one rather than read from the
                ' entry. Three senders are numbered 1, 2 and 3.
                SendText.Append(String.Format("<Index>{0}</Index>", (i + 1)))
                ' Entry is lowercased first and then escaped.
                SendText.Append(String.Format("<Entry>{0}</Entry>", ToSafeHtml(PermanentFax.FaxSender.FaxSenderInfoList(i).Entry.ToLower)))
                SendText.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(PermanentFax.FaxSender.FaxSenderInfoList(i).Name)))
                SendText.Append("</FaxSenderInfo>")
            Next
            SendText.Append("</FaxSenderInfoList>")
            SendText.Append("</FaxSender>")

            SendText.Append("<CircuitParameter>")
            SendText.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.CircuitParameter.DialType))
            SendText.Append(String.Format("<ReceiveType>{0}</ReceiveType>", PermanentFax.CircuitParameter.ReceiveType))
            SendText.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.CircuitParameter.NumberOfReceive))
            SendText.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.CircuitParameter.TimeOfReceive))
            SendText.Append(String.Format("<NumberOfReDial>{0}</NumberOfReDial>", PermanentFax.CircuitParameter.NumberOfReDial))
            SendText.Append(String.Format("<IntervalOfReDial>{0}</IntervalOfReDial>", PermanentFax.CircuitParameter.IntervalOfReDial))
            ' Sound is lowercased; CallTime is written as held.
            SendText.Append(String.Format("<OuterTelephone><Sound>{0}</Sound><CallTime>{1}</CallTime></OuterTelephone>" _
                                  , PermanentFax.CircuitParameter.OuterTelephone.Sound.ToLower, PermanentFax.CircuitParameter.OuterTelephone.CallTime))

            SendText.Append(String.Format("<AutoCircuitChange>{0}</AutoCircuitChange>", PermanentFax.CircuitParameter.AutoCircuitChange.ToLower))
            SendText.Append(String.Format("<TelFaxVoiceCheck>{0}</TelFaxVoiceCheck>", PermanentFax.CircuitParameter.TelFaxVoiceCheck))
            SendText.Append(String.Format("<AnsweringDevice>{0}</AnsweringDevice>", PermanentFax.CircuitParameter.AnsweringDevice.ToLower))
            ' This CircuitMonitorSound.Enable is written as held, whereas CircuitParameter3 and
            ' CircuitParameter4 below turn a flag into the literal "On" or "Off".
            SendText.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable><ReceiveVolume>{1}</ReceiveVolume><SendVolume>{2}</SendVolume></CircuitMonitorSound>" _
                                          , PermanentFax.CircuitParameter.CircuitMonitorSound.Enable, PermanentFax.CircuitParameter.CircuitMonitorSound.ReceiveVolume _
                                          , PermanentFax.CircuitParameter.CircuitMonitorSound.SendVolume))
            SendText.Append(String.Format("<ExternalPhoneSeparation>{0}</ExternalPhoneSeparation>", PermanentFax.CircuitParameter.ExternalPhoneSeparation))
            SendText.Append(String.Format("<ManualReceptionV34>{0}</ManualReceptionV34>", PermanentFax.CircuitParameter.ManualReceptionV34))

            SendText.Append(String.Format("<RingPattern>{0}</RingPattern>", PermanentFax.CircuitParameter.RingPattern))
            SendText.Append("</CircuitParameter>")

            ' When IsMonochrome is true, the whole SendReceiveMode section is left out; otherwise
            ' it carries only ReceivePrintPermission.
            If Not IsMonochrome Then
                SendText.Append("<SendReceiveMode>")
                SendText.Append(String.Format("<ReceivePrintPermission>{0}</ReceivePrintPermission>", PermanentFax.SendReceiveMode.ReceivePrintPermission))
                SendText.Append("</SendReceiveMode>")
            End If

            SendText.Append("<Function>")
            SendText.Append(String.Format("<InputTwiceSend>{0}</InputTwiceSend>", PermanentFax.FunctionInfo.InputTwiceSend))
            SendText.Append(String.Format("<InputTwiceRegistration>{0}</InputTwiceRegistration>", PermanentFax.FunctionInfo.InputTwiceRegistration))
            SendText.Append(String.Format("<DisplayDestinationCheck>{0}</DisplayDestinationCheck>", PermanentFax.FunctionInfo.DisplayDestinationCheck))


            ' The password block is added only when IsDisplayDestinationCheck is true. It is the
            ' only part of this method that uses MessageNamespace, passed to the serializer
            ' together with the CSendAuthPassword type.
            If PermanentFax.FunctionInfo.IsDisplayDestinationCheck Then
                ' Output serialization character string
                Dim sendPassword As String = CXmlSerializeUtility.GetSerializedXml(PermanentFax.FunctionInfo.SendAuthPassword _
                                                                                   , GetType(CSendAuthPassword), _
                                                                                   MessageNamespace)
                ' The serialized fragment is inserted as-is inside Function, before the closing
                ' tag.
                SendText.Append(sendPassword)

            End If

            SendText.Append("</Function>")

            SendText.Append("<Forwarding>")
            SendText.Append(String.Format("<LineType>{0}</LineType>", PermanentFax.Forwarding.LineType))

            ' When Condition equals "None", Kind and any target are left out. Condition itself is
            ' still written after this block.
            If PermanentFax.Forwarding.Condition <> "None" Then

                SendText.Append(String.Format("<Kind>{0}</Kind>", PermanentFax.Forwarding.Kind))

                ' A Kind of "Direct" adds To, and "Abbr" or "Group" adds TargetNo. Any other Kind
                ' value writes Kind with no target element.
                If PermanentFax.Forwarding.Kind = "Direct" Then
                    SendText.Append(String.Format("<To>{0}</To>", PermanentFax.Forwarding.ToInfo))
                ElseIf (PermanentFax.Forwarding.Kind = "Abbr") Or (PermanentFax.Forwarding.Kind = "Group") Then
                    SendText.Append(String.Format("<TargetNo>{0}</TargetNo>", PermanentFax.Forwarding.TargetNo))
                End If

            End If

            ' Condition always closes the Forwarding section, whichever branch ran.
            SendText.Append(String.Format("<Condition>{0}</Condition>", PermanentFax.Forwarding.Condition))

            SendText.Append("</Forwarding>")

            SendText.Append("<MultiLinesSetting>")
            SendText.Append("<CircuitParameter>")
            ' The first MultiLinesSetting circuit block writes CircuitMonitorSound.Enable as held,
            ' like the main CircuitParameter does.
            SendText.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter.DialType))
            SendText.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter.NumberOfReceive))
            SendText.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter.TimeOfReceive))
            SendText.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>" _
                                  , PermanentFax.MultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable))
            SendText.Append(String.Format("<RingPattern>{0}</RingPattern>", PermanentFax.MultiLinesSetting.CircuitParameter.RingPattern))
            SendText.Append("</CircuitParameter>")

            SendText.Append("<CircuitParameter3>")
            SendText.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter3.DialType))
            SendText.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter3.NumberOfReceive))
            SendText.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter3.TimeOfReceive))
            ' A true IsEnable_OnOff writes "On", and false writes "Off"; the held value is never
            ' copied directly here.
            If PermanentFax.MultiLinesSetting.CircuitParameter3.CircuitMonitorSound.IsEnable_OnOff Then
                SendText.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>" _
                                                 , "On"))
            Else
                SendText.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>" _
                                      , "Off"))
            End If


            SendText.Append(String.Format("<RingPattern>{0}</RingPattern>", PermanentFax.MultiLinesSetting.CircuitParameter3.RingPattern))
            SendText.Append("</CircuitParameter3>")

            SendText.Append("<CircuitParameter4>")
            SendText.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter4.DialType))
            SendText.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter4.NumberOfReceive))
            SendText.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter4.TimeOfReceive))
            ' This uses the same On/Off conversion as CircuitParameter3, driven by
            ' CircuitParameter4's own flag.
            If PermanentFax.MultiLinesSetting.CircuitParameter4.CircuitMonitorSound.IsEnable_OnOff Then
                SendText.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>" _
                                              , "On"))
            Else
                SendText.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>" _
                                      , "Off"))
            End If


            SendText.Append(String.Format("<RingPattern>{0}</RingPattern>", PermanentFax.MultiLinesSetting.CircuitParameter4.RingPattern))
            SendText.Append("</CircuitParameter4>")

            SendText.Append("<Function>")
            SendText.Append(String.Format("<PcFaxSetting>{0}</PcFaxSetting>", PermanentFax.MultiLinesSetting.MultiLinesFunction.PcFaxSetting))
            ' PcFaxSetting3 and PcFaxSetting4 are always sent as the literal "None", whatever the
            ' settings object holds.
            SendText.Append(String.Format("<PcFaxSetting3>{0}</PcFaxSetting3>", "None"))
            SendText.Append(String.Format("<PcFaxSetting4>{0}</PcFaxSetting4>", "None"))
            ' NumberDisplay is written lowercased for its own element, and the same string is then
            ' parsed below to derive NumberDisplay3 and NumberDisplay4.
            SendText.Append(String.Format("<NumberDisplay>{0}</NumberDisplay>", PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay.ToLower))
            ' Boolean.Parse accepts "True" or "False" in any case, with surrounding whitespace
            ' allowed. It throws FormatException for any other text and ArgumentNullException for
            ' Nothing. A value of "true" writes On.
            If Boolean.Parse(PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay) Then
                SendText.Append(String.Format("<NumberDisplay3>{0}</NumberDisplay3>", "On"))
            Else
                SendText.Append(String.Format("<NumberDisplay3>{0}</NumberDisplay3>", "Off"))

            End If

            ' This parses the same NumberDisplay value again, so NumberDisplay4 always matches
            ' NumberDisplay3.
            If Boolean.Parse(PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay) Then
                SendText.Append(String.Format("<NumberDisplay4>{0}</NumberDisplay4>", "On"))
            Else
                SendText.Append(String.Format("<NumberDisplay4>{0}</NumberDisplay4>", "Off"))

            End If
            SendText.Append("</Function>")

            SendText.Append("<LineSetting>")
            ' The three line settings are written as held, in the order 2, 3, 4.
            SendText.Append(String.Format("<Line2Setting>{0}</Line2Setting>", PermanentFax.MultiLinesSetting.LineSetting.Line2Setting))
            SendText.Append(String.Format("<Line3Setting>{0}</Line3Setting>", PermanentFax.MultiLinesSetting.LineSetting.Line3Setting))
            SendText.Append(String.Format("<Line4Setting>{0}</Line4Setting>", PermanentFax.MultiLinesSetting.LineSetting.Line4Setting))
            SendText.Append("</LineSetting>")

            ' The MultiLinesFaxID values are written unescaped.
            SendText.Append(String.Format("<MultiLinesFaxID>{0}</MultiLinesFaxID>", PermanentFax.MultiLinesSetting.MultiLinesFaxID))
            SendText.Append(String.Format("<MultiLinesFaxID3>{0}</MultiLinesFaxID3>", PermanentFax.MultiLinesSetting.MultiLinesFaxID3))
            SendText.Append(String.Format("<MultiLinesFaxID4>{0}</MultiLinesFaxID4>", PermanentFax.MultiLinesSetting.MultiLinesFaxID4))
            SendText.Append("</MultiLinesSetting>")

            ' FaxSendCircuitSetting sits outside MultiLinesSetting, as the last child of Fax.
            SendText.Append(String.Format("<FaxSendCircuitSetting>{0}</FaxSendCircuitSetting>", PermanentFax.FaxSendCircuitSetting))

            SendText.Append("</Fax>")

            Return SendText.ToString

        End Function

        ''' <summary>
        ''' Create message of Admin
        ''' </summary>
        ''' <param name="Admin">Setting condition</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <returns>Message of Admin</returns>
        Public Shared Function GetPermanentSettingAdminMessage(ByVal Admin As CAdmin, ByVal MessageNamespace As String, isSSL As Boolean) As String

            ' Writes three free-text fields, each escaped through ToSafeHtml.
            Dim SendText As New StringBuilder

            'Admin
            SendText.Append("<Admin>")

            ' Set each element of Setting condition
            SendText.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(Admin.Name)))
            SendText.Append(String.Format("<InternalTelephone>{0}</InternalTelephone>", ToSafeHtml(Admin.InternalTelephone)))
            SendText.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(Admin.Address)))

            SendText.Append("</Admin>")

            Return SendText.ToString

        End Function

        ''' <summary>
        ''' Create message of System
        ''' </summary>
        ''' <param name="SystemPermanentSetting">Setting condition</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <returns>Message of System</returns>
        Public Shared Function GetPermanentSettingSystemMessage(ByVal SystemPermanentSetting As CSystemPermanentSetting, ByVal MessageNamespace As String) As String
            ' Writes only DeviceNameAddrSetting inside System, with both Name and Address escaped.
            Dim SendText As New StringBuilder

            'System
            SendText.Append("<System>")

            'DeviceNameAddrSetting
            SendText.Append("<DeviceNameAddrSetting>")
            SendText.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Name)))
            SendText.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Address)))
            SendText.Append("</DeviceNameAddrSetting>")
            SendText.Append("</System>")

            Return SendText.ToString
        End Function

        ''' <summary>
        ''' Writes the four application keys and a softkey list whose length depends on PanelSize. A
        ''' key's ApplicationId is included only when that key is "OpenapiAppliAndIws".
        ''' </summary>
        Public Shared Function GetPermanentSettingPanelMessage(ByVal PanelPermanentSetting As CPanel, ByVal MessageNamespace As String, ByVal PanelSize As Double) As String
            Dim Count As Integer = 0
            Dim SoftKeyObject As CSoftKey
            Dim SendText As New StringBuilder
            SendText.Append("<Panel>")

            SendText.Append("<ApplicationKey>")
            SendText.Append(String.Format("<Key1>{0}</Key1>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key1)))
            ' ApplicationId1 is added only for an exact match on "OpenapiAppliAndIws"; any other
            ' Key1 omits it. Keys 2 to 4 follow the same rule.
            If PanelPermanentSetting.ApplicationKey.Key1 = "OpenapiAppliAndIws" Then
                SendText.Append(String.Format("<ApplicationId1>{0}</ApplicationId1>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId1)))
            End If

            SendText.Append(String.Format("<Key2>{0}</Key2>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key2)))
            If PanelPermanentSetting.ApplicationKey.Key2 = "OpenapiAppliAndIws" Then
                SendText.Append(String.Format("<ApplicationId2>{0}</ApplicationId2>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId2)))
            End If

            SendText.Append(String.Format("<Key3>{0}</Key3>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key3)))
            If PanelPermanentSetting.ApplicationKey.Key3 = "OpenapiAppliAndIws" Then
                SendText.Append(String.Format("<ApplicationId3>{0}</ApplicationId3>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId3)))
            End If

            SendText.Append(String.Format("<Key4>{0}</Key4>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key4)))
            If PanelPermanentSetting.ApplicationKey.Key4 = "OpenapiAppliAndIws" Then
                SendText.Append(String.Format("<ApplicationId4>{0}</ApplicationId4>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId4)))
            End If
            SendText.Append("</ApplicationKey>")

            SendText.Append("<SoftKeySetting>")
            SendText.Append(String.Format("<SlideMenu>{0}</SlideMenu>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.SlideMenu)))
            SendText.Append(String.Format("<Tenkey>{0}</Tenkey>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.Tenkey)))
            SendText.Append(String.Format("<ZoomDisplay>{0}</ZoomDisplay>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.ZoomDisplay)))
            SendText.Append(String.Format("<SlideMenuTheme>{0}</SlideMenuTheme>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.SlideMenuTheme)))
            SendText.Append("<SoftkeyList>")

            ' PanelSize is compared by exact Double equality, so only a value equal to the literal
            ' 10.1 takes the first branch. For example, 10.1 sets Count to 5 and 7.0 sets it to 4.
            If (PanelSize.Equals(10.1)) Then
                Count = 5
            Else
                Count = 4
            End If
            ' Count is the last index, not the length, so ArraySize is Count + 1: 6 softkeys for
            ' 10.1 and 5 otherwise.
            SendText.Append(String.Format("<ArraySize>{0}</ArraySize>", Count + 1))

            Dim i As Integer
            ' The loop bound is inclusive, so SoftkeyList needs at least Count + 1 entries.
            ' Indexing past its end fails before any further XML is written.
            For i = 0 To Count
                SoftKeyObject = PanelPermanentSetting.SoftKeySetting.SoftkeyList(i)

                SendText.Append("<Softkey>")
                SendText.Append(String.Format("<Key>{0}</Key>", ToSafeHtml(SoftKeyObject.Key)))
                ' The same rule as the application keys applies: ApplicationId appears only when
                ' Key is exactly "OpenapiAppliAndIws".
                If SoftKeyObject.Key = "OpenapiAppliAndIws" Then
                    SendText.Append(String.Format("<ApplicationId>{0}</ApplicationId>", ToSafeHtml(SoftKeyObject.ApplicationId)))
                End If
                ' Index is read from the softkey object and escaped, unlike the fax sender list,
                ' where Index is generated from the loop position.
                SendText.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(SoftKeyObject.Index)))

                SendText.Append("</Softkey>")
            Next

            SendText.Append("</SoftkeyList>")
            SendText.Append("</SoftKeySetting>")

            SendText.Append("</Panel>")

            Return SendText.ToString
        End Function
#End Region

    End Class
End Namespace
