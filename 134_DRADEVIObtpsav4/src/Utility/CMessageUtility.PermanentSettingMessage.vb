' Builds the XML text for a device's permanent administrator settings, with one shared function
' per settings group: weekly timer, TSI routing, working days, common paper handling, fax,
' administrator contact, and system name and address. Each function fills a fresh StringBuilder
' with element strings in a fixed order and returns the fragment, so no state is shared between
' calls and they can run in any order. GetPermanentSettingTsiMessage hands each list entry to
' GetTsiSettingMessage and embeds its result; the other functions stand alone. Lists are written
' as an ArraySize element followed by the entries. Flags on the settings objects, device-type
' checks and the monochrome flag decide which optional elements appear.
Imports MsgMin = DRADEVIO.bt.psa.v4.DataObjectV74
Imports MsgTest = DRADEVIO.bt.psa.v4.DataObjectV74.Device.FunctionInfo
Imports System.Text
Namespace Utility
Partial Public Class CMessageUtility

    '/*------------------------------------------------------*/
    '/*                                                      */
    '/* 13.6.15.1.1.1 STRUCTURED_MSG_DEV_GET                 */
    '/*                                                      */
    '/*------------------------------------------------------*/
    '/*
    ' * Permanent settings
    ' * WeeklyTimer
    ' */
    Public Shared Function GetPermanentSettingWeeklyTimerMessage( _
                    ByVal WeeklyTimer As MsgMin.Device.AdminSetting.Permanent.CWeeklyTimer, _
    ByVal MessageNamespace As String _
    , ByVal objTargetDevice As MsgMin.CDevice _
    ) As String

        ' The returned text has no XML declaration and starts directly at the WeeklyTimer element.
        Dim sbMessage As New StringBuilder
        ' Holds the number of entries that will actually be written, not the list length. It must
        ' be known before any entry is appended, because the ArraySize element comes first in the
        ' output and the StringBuilder only appends.
        Dim arraySize As Integer = 0
        ' Both passes over the weekly timer list use this as their loop variable: first the For
        ' Each count, then the indexed write loop.
        Dim objWeeklyTimerSetting As MsgMin.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        Dim objLearningTimer As MsgMin.Device.AdminSetting.Permanent.Parameter.CLearningTimer

        sbMessage.Append("<WeeklyTimer>")

        ' Enable is a string, and ToLower turns a stored value such as "True" into "true". A
        ' Nothing value would throw NullReferenceException here, as it would at every other
        ' ToLower call in this file.
        sbMessage.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.Enable.ToLower))

        ' OffPowerMode
        If WeeklyTimer.IsEnable Then
            ' OffPowerMode is emitted only when the timer is enabled. For a disabled timer, Enable
            ' is followed directly by the setting list.
            sbMessage.Append(String.Format("<OffPowerMode>{0}</OffPowerMode>", WeeklyTimer.OffPowerMode))
        End If

        ' The first pass counts only entries with IsEditFlag set. For example, seven entries of
        ' which two are flagged give ArraySize 2, even though the list Count is 7.
        For Each objWeeklyTimerSetting In WeeklyTimer.WeeklyTimerSettingList
            If objWeeklyTimerSetting.IsEditFlag Then
                arraySize = arraySize + 1
            End If
        Next

        ' The list wrapper and ArraySize are always written. If no entry is flagged, the output
        ' still holds an empty list with ArraySize 0.
        sbMessage.Append("<WeeklyTimerSettingList>")
        sbMessage.Append(String.Format("<ArraySize>{0}</ArraySize>", arraySize))
        '/* Set information */
        For i As Integer = 0 To WeeklyTimer.WeeklyTimerSettingList.Count - 1
            ' The second pass applies the same IsEditFlag test as the counting loop, so ArraySize
            ' matches the number of WeeklyTimerSetting elements written. If the two filters
            ' diverged, the count would be wrong. Entries keep their list order.
            objWeeklyTimerSetting = WeeklyTimer.WeeklyTimerSettingList.Item(i)
            If objWeeklyTimerSetting.IsEditFlag Then
                sbMessage.Append("<WeeklyTimerSetting>")
                sbMessage.Append(String.Format("<Enable>{0}</Enable>", objWeeklyTimerSetting.Enable.ToLower))
                sbMessage.Append(String.Format("<Week>{0}</Week>", objWeeklyTimerSetting.Week))

                ' OnTime and OffTime are each written as separate Hour and Minute elements taken
                ' from the entry's time objects, so the receiver gets two numbers rather than one
                ' formatted time string.
                sbMessage.Append("<OnTime>")
                sbMessage.Append(String.Format("<Hour>{0}</Hour>", objWeeklyTimerSetting.OnTime.Hour))
                sbMessage.Append(String.Format("<Minute>{0}</Minute>", objWeeklyTimerSetting.OnTime.Minute))
                sbMessage.Append("</OnTime>")

                sbMessage.Append("<OffTime>")
                sbMessage.Append(String.Format("<Hour>{0}</Hour>", objWeeklyTimerSetting.OffTime.Hour))
                sbMessage.Append(String.Format("<Minute>{0}</Minute>", objWeeklyTimerSetting.OffTime.Minute))
                sbMessage.Append("</OffTime>")

                sbMessage.Append("</WeeklyTimerSetting>")
            End If
        Next

        sbMessage.Append("</WeeklyTimerSettingList>")

        ' The lunch-time block is always written, whatever its own Enable value or the timer's
        ' IsEnable. Its on and off times are therefore sent even when it is off.
        sbMessage.Append("<LunchTime>")
        sbMessage.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.LunchTime.Enable.ToLower))
        sbMessage.Append("<OnTime>")
        sbMessage.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimer.LunchTime.OnTime.Hour))
        sbMessage.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimer.LunchTime.OnTime.Minute))
        sbMessage.Append("</OnTime>")
        sbMessage.Append("<OffTime>")
        sbMessage.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimer.LunchTime.OffTime.Hour))
        sbMessage.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimer.LunchTime.OffTime.Minute))
        sbMessage.Append("</OffTime>")
        sbMessage.Append("</LunchTime>")

        sbMessage.Append("<OverTime>")
        sbMessage.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.OverTime.Enable.ToLower))
        ' The overtime password passes through ToSafeHtml before it is placed in the element.
        ' Values that skip ToSafeHtml are formatted directly by String.Format.
        sbMessage.Append(String.Format("<Password>{0}</Password>", ToSafeHtml(WeeklyTimer.OverTime.Password)))
        sbMessage.Append("</OverTime>")

        ' Learning Setting
        sbMessage.Append("<LearningSetting>")
        ' Unlike the other Enable elements, this value is written exactly as stored, without
        ' ToLower, so its casing reaches the output unchanged.
        sbMessage.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.LearningSetting.Enable))
        sbMessage.Append("<LearningTimerList>")
        ' Learning timers are not filtered. ArraySize is the full list Count and every entry is
        ' written, so an empty list produces ArraySize 0 and an empty LearningTimerList.
        sbMessage.Append(String.Format("<ArraySize>{0}</ArraySize>", WeeklyTimer.LearningSetting.LearningTimerList.Count))
        For i As Integer = 0 To WeeklyTimer.LearningSetting.LearningTimerList.Count - 1
            objLearningTimer = WeeklyTimer.LearningSetting.LearningTimerList.Item(i)
            sbMessage.Append("<LearningTimer>")
            sbMessage.Append(String.Format("<Week>{0}</Week>", objLearningTimer.Week))
            sbMessage.Append("<OnTime>")
            sbMessage.Append(String.Format("<Hour>{0}</Hour>", objLearningTimer.OnTime.Hour))
            sbMessage.Append(String.Format("<Minute>{0}</Minute>", objLearningTimer.OnTime.Minute))
            sbMessage.Append("</OnTime>")
            sbMessage.Append("<OffTime>")
            sbMessage.Append(String.Format("<Hour>{0}</Hour>", objLearningTimer.OffTime.Hour))
            sbMessage.Append(String.Format("<Minute>{0}</Minute>", objLearningTimer.OffTime.Minute))
            sbMessage.Append("</OffTime>")
            sbMessage.Append("</LearningTimer>")
        Next
        sbMessage.Append("</LearningTimerList>")
        sbMessage.Append(String.Format("<AutoAdjustmentLevel>{0}</AutoAdjustmentLevel>", WeeklyTimer.LearningSetting.AutoAdjustmentLevel))

        ' UsageDataClear is optional and appears only when IsUsageDataClear is true. The
        ' AutoAdjustmentLevel element before it is always written.
        If WeeklyTimer.LearningSetting.IsUsageDataClear Then
            sbMessage.Append(String.Format("<UsageDataClear>{0}</UsageDataClear>", WeeklyTimer.LearningSetting.UsageDataClear))
        End If

        sbMessage.Append("</LearningSetting>")

        sbMessage.Append("</WeeklyTimer>")

        Return sbMessage.ToString
    End Function

    '/*------------------------------------------------------*/
    '/*                                                      */
    '/* 13.6.15.1.1.2 STRUCTURED_MSG_DEV_GET                 */
    '/*                                                      */
    '/*------------------------------------------------------*/
    ' *
    ' * Permanent settings
    ' * TSI Configuration
    ' */
    Public Shared Function GetPermanentSettingTsiMessage( _
    ByVal Tsi As MsgMin.Device.AdminSetting.Permanent.CTsi, _
    ByVal MessageNamespace As String _
    ) As String

        Dim sbMessage As New StringBuilder

        ' Produces the whole TsiConfiguration element with its list of entries.
        ' GetTsi2SettingMessage below writes a single entry under a different wrapper instead.
        sbMessage.Append("<TsiConfiguration>")


        sbMessage.Append(String.Format("<Enable>{0}</Enable>", Tsi.Enable.ToLower))
        sbMessage.Append(String.Format("<NotExistSpecifiedBox>{0}</NotExistSpecifiedBox>", Tsi.NotExistSpecifiedBox))
        sbMessage.Append("<TsiList>")
        ' ArraySize is the full TsiList Count. No entry is skipped, so the count always matches
        ' the number of Tsi elements the loop appends.
        sbMessage.Append(String.Format("<ArraySize>{0}</ArraySize>", Tsi.TsiList.Count))

        For Each TsiSetting As MsgMin.Device.AdminSetting.Permanent.Parameter.CTsiSetting In Tsi.TsiList
            ' Each entry's Tsi element comes from GetTsiSettingMessage, so any change to a single
            ' entry's layout there also changes this list.
            sbMessage.Append(GetTsiSettingMessage(TsiSetting, MessageNamespace))
        Next

        sbMessage.Append("</TsiList>")

        sbMessage.Append("</TsiConfiguration>")

        Return sbMessage.ToString
    End Function

    '/*------------------------------------------------------*/
    '/*                                                      */
    '/* 13.6.15.1.3 STRUCTURED_MSG_DEV_SET                   */
    '/*                                                      */
    '/*------------------------------------------------------*/
    ' *
    ' * Permanent Settings
    ' * TSI Configuration
    ' */
    Public Shared Function GetTsiSettingMessage( _
    ByVal TsiSetting As MsgMin.Device.AdminSetting.Permanent.Parameter.CTsiSetting, _
    ByVal MessageNamespace As String _
    ) As String

        Dim sbMessage As New StringBuilder

        ' Returns one Tsi element with no surrounding list. GetPermanentSettingTsiMessage supplies
        ' the TsiList wrapper and ArraySize around it.
        sbMessage.Append("<Tsi>")

        sbMessage.Append(String.Format("<Index>{0}</Index>", TsiSetting.Index))
        sbMessage.Append(String.Format("<Destination>{0}</Destination>", TsiSetting.Destination))

        ' TsiInfo is written unless IsDestinationNone is true, and it passes through ToSafeHtml.
        If TsiSetting.IsDestinationNone = False Then
            sbMessage.Append(String.Format("<TsiInfo>{0}</TsiInfo>", ToSafeHtml(TsiSetting.TsiInfo)))
        End If

        ' At most one destination number is written. The flags are tested in the order Abbr,
        ' GroupAbbr, Box, and the first true flag wins. For example, a setting flagged as a group
        ' abbreviation yields GroupAbbrNo and no AbbrNo or BoxNo. A setting for which none of the
        ' three flags is true gets no number element, only Index, Destination and possibly
        ' TsiInfo.
        If TsiSetting.IsDestinationAbbr Then
            sbMessage.Append(String.Format("<AbbrNo>{0}</AbbrNo>", TsiSetting.AbbrNo))
        ElseIf TsiSetting.IsDestinationGroupAbbr Then
            sbMessage.Append(String.Format("<GroupAbbrNo>{0}</GroupAbbrNo>", TsiSetting.GroupAbbrNo))
        ElseIf TsiSetting.IsDestinationBox Then
            sbMessage.Append(String.Format("<BoxNo>{0}</BoxNo>", TsiSetting.BoxNo))
        End If


        sbMessage.Append("</Tsi>")


        Return sbMessage.ToString
    End Function

    '/*------------------------------------------------------*/
    '/*                                                      */
    '/* 13.6.15.1.1.21 STRUCTURED_MSG_DEV_GET                */
    '/*                                                      */
    '/*------------------------------------------------------*/
    ' *
    ' * Permanent Settings
    ' * TSI Configuration2
    ' */
    Public Shared Function GetTsi2SettingMessage( _
    ByVal TsiSetting As MsgMin.Device.AdminSetting.Permanent.Parameter.CTsiSetting, _
    ByVal MessageNamespace As String _
    ) As String

        Dim sbMessage As New StringBuilder

        ' Uses the same per-entry body as GetTsiSettingMessage, but wraps it in TsiConfiguration
        ' and TsiConfiguration2 with no TsiList or ArraySize, so the result is a complete element
        ' for one entry. Changes to the entry layout have to be made in both functions to keep
        ' their output in step.
        sbMessage.Append("<TsiConfiguration>")
        sbMessage.Append("<TsiConfiguration2>")
        sbMessage.Append("<Tsi>")

        sbMessage.Append(String.Format("<Index>{0}</Index>", TsiSetting.Index))
        sbMessage.Append(String.Format("<Destination>{0}</Destination>", TsiSetting.Destination))

        If TsiSetting.IsDestinationNone = False Then
            sbMessage.Append(String.Format("<TsiInfo>{0}</TsiInfo>", ToSafeHtml(TsiSetting.TsiInfo)))
        End If

        If TsiSetting.IsDestinationAbbr Then
            sbMessage.Append(String.Format("<AbbrNo>{0}</AbbrNo>", TsiSetting.AbbrNo))
        ElseIf TsiSetting.IsDestinationGroupAbbr Then
            sbMessage.Append(String.Format("<GroupAbbrNo>{0}</GroupAbbrNo>", TsiSetting.GroupAbbrNo))
        ElseIf TsiSetting.IsDestinationBox Then
            sbMessage.Append(String.Format("<BoxNo>{0}</BoxNo>", TsiSetting.BoxNo))
        End If

        sbMessage.Append("</Tsi>")
        sbMessage.Append("</TsiConfiguration2>")
        sbMessage.Append("</TsiConfiguration>")

        Return sbMessage.ToString
    End Function

    '/*------------------------------------------------------*/
    '/*                                                      */
    '/* 13.6.15.1.1.1  STRUCTURED_MSG_DEV_GET                */
    '/*                                                      */
    '/*------------------------------------------------------*/
    ' *
    ' * Permanent Settings
    ' * Working Days Setting
    ' */
    Public Shared Function GetWorkingDaySettingListMessage( _
    ByVal WorkingDaySettingCollection As MsgMin.Device.AdminSetting.Permanent.Parameter.CWorkingDaySettingCollection, _
    ByVal MessageNamespace As String _
    ) As String

        Dim sbMessage As New StringBuilder

        ' ArraySize is the collection Count, and every working day is written in enumeration order
        ' as a Day and lowercased Enable pair.
        sbMessage.Append("<WorkingDaySettingList>")
        sbMessage.Append(String.Format("<ArraySize>{0}</ArraySize>", WorkingDaySettingCollection.Count))

        '/* Get information */
        For Each workingDay As MsgMin.Device.AdminSetting.Permanent.Parameter.CWorkingDay In WorkingDaySettingCollection

            sbMessage.Append("<WorkingDay>")
            sbMessage.Append(String.Format("<Day>{0}</Day>", workingDay.Day))
            sbMessage.Append(String.Format("<Enable>{0}</Enable>", workingDay.Enable.ToLower))
            sbMessage.Append("</WorkingDay>")
        Next

        sbMessage.Append("</WorkingDaySettingList>")


        Return sbMessage.ToString
    End Function


    '/*------------------------------------------------------*/
    '/*                                                      */
    '/* 13.6.15.1.1.  STRUCTURED_MSG_DEV_GET                 */
    '/*                                                      */
    '/*------------------------------------------------------*/
    ' *
    ' * Permanent Settings
    ' * Common Paper Handling
    ' */
    Public Shared Function GetPermanentSettingCommonPaperHandlingMessage( _
    ByVal CommonPaperHandling As MsgMin.Device.AdminSetting.Permanent.CCommonPaperHandling, _
    ByVal MessageNamespace As String _
    ) As String

        Dim sbMessage As New StringBuilder

        sbMessage.Append("<CommonPaperHandling>")
        ' Common paper handling sends a single value, passed through ToSafeHtml.
        sbMessage.Append(String.Format("<ManualTrayPCPrintOverwrite>{0}</ManualTrayPCPrintOverwrite>", ToSafeHtml(CommonPaperHandling.ManualTrayPCPrintOverwrite)))
        sbMessage.Append("</CommonPaperHandling>")


        Return sbMessage.ToString
    End Function


    '/*------------------------------------------------------*/
    '/*                                                      */
    '/* 13.6.15.1.1.3 STRUCTURED_MSG_DEV_GET                 */
    '/*                                                      */
    '/*------------------------------------------------------*/
    '/*
    ' * Permanent settings
    ' * Fax
    ' */
    Public Shared Function GetPermanentSettingFaxMessage( _
    ByVal PermanentFax As MsgMin.Device.AdminSetting.Permanent.CPermanentFax, _
    ByVal MessageNamespace As String _
    , ByVal IsMonochrome As Boolean _
    , ByVal DeviceType As MsgMin.CDevice _
    ) As String

        ' Element order inside Fax is fixed. Device type and flags only decide whether an element
        ' is present, never where it goes. FaxID and Information are always written, each as one
        ' formatted string holding all of its child elements.
        Dim sbMessage As New StringBuilder


        sbMessage.Append("<Fax>")

        '/*FaxID*/
        sbMessage.Append(String.Format("<FaxID><ID>{0}</ID><Name>{1}</Name></FaxID>", PermanentFax.FaxID.ID, ToSafeHtml(PermanentFax.FaxID.Name)))
        '/*Information*/
        sbMessage.Append(String.Format("<Information><Tti>{0}</Tti><FontHeight>{1}</FontHeight><PrintReceiversName>{2}</PrintReceiversName><Rti>{3}</Rti></Information>", PermanentFax.Information.Tti, PermanentFax.Information.FontHeight, PermanentFax.Information.PrintReceiversName, PermanentFax.Information.Rti))

        ' Whether the apportion pair is written depends on device type. Sparrow_1_2_SFP and Deneb
        ' devices get neither element. Other Sparrow devices get both only when
        ' ReceiveInfoApportion equals "Off" exactly, since String.Equals is case-sensitive. All
        ' remaining devices always get both. VB's And evaluates both operands, so both device
        ' checks run every time.
        If Not DeviceType.IsSparrow_1_2_SFP_Device() And Not DeviceType.IsDenebDevice() Then
            If DeviceType.IsSparrowDevice() Then
                If PermanentFax.ReceiveInfoApportion.Equals("Off") Then
                    sbMessage.Append(String.Format("<ReceiveInfoApportion>{0}</ReceiveInfoApportion>", PermanentFax.ReceiveInfoApportion))
                    sbMessage.Append(String.Format("<SenderInfoApportion>{0}</SenderInfoApportion>", PermanentFax.SenderInfoApportion))
                End If
            Else
                sbMessage.Append(String.Format("<ReceiveInfoApportion>{0}</ReceiveInfoApportion>", PermanentFax.ReceiveInfoApportion))
                sbMessage.Append(String.Format("<SenderInfoApportion>{0}</SenderInfoApportion>", PermanentFax.SenderInfoApportion))
            End If
        End If

        sbMessage.Append("<FaxSender>")
        ' Default is sent for every device. Default2 to Default4 are sent only when the device is
        ' neither Deneb nor Sparrow.
        sbMessage.Append(String.Format("<Default>{0}</Default>", ToSafeHtml(PermanentFax.FaxSender.DefaultVal)))
        If DeviceType.IsDenebDevice = False And DeviceType.IsSparrowDevice = False Then
            sbMessage.Append(String.Format("<Default2>{0}</Default2>", ToSafeHtml(PermanentFax.FaxSender.Default2)))
            sbMessage.Append(String.Format("<Default3>{0}</Default3>", ToSafeHtml(PermanentFax.FaxSender.Default3)))
            sbMessage.Append(String.Format("<Default4>{0}</Default4>", ToSafeHtml(PermanentFax.FaxSender.Default4)))
        End If
        sbMessage.Append("<FaxSenderInfoList>")
        sbMessage.Append(String.Format("<ArraySize>{0}</ArraySize>", PermanentFax.FaxSender.FaxSenderInfoList.Count))
        '/* Get the FaxSenderInfo */
        For i As Integer = 0 To PermanentFax.FaxSender.FaxSenderInfoList.Count - 1
            sbMessage.Append("<FaxSenderInfo>")
            ' Index is the 1-based position in the list, not a value stored on the entry. A list
            ' of three senders yields Index 1, 2 and 3 in list order.
            sbMessage.Append(String.Format("<Index>{0}</Index>", i + 1))
            ' Entry is lowercased before ToSafeHtml, so a stored "True" becomes "true".
            sbMessage.Append(String.Format("<Entry>{0}</Entry>", ToSafeHtml(PermanentFax.FaxSender.FaxSenderInfoList(i).Entry.ToLower)))
            sbMessage.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(PermanentFax.FaxSender.FaxSenderInfoList(i).Name)))
            sbMessage.Append("</FaxSenderInfo>")
        Next
        sbMessage.Append("</FaxSenderInfoList>")
        sbMessage.Append("</FaxSender>")

        '/*Circuit Parameter*/
        sbMessage.Append("<CircuitParameter>")
        ' CircuitParameter values are written in a fixed order. OuterTelephone Sound,
        ' AutoCircuitChange and AnsweringDevice are lowercased; the rest are written as stored.
        sbMessage.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.CircuitParameter.DialType))
        sbMessage.Append(String.Format("<ReceiveType>{0}</ReceiveType>", PermanentFax.CircuitParameter.ReceiveType))
        sbMessage.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.CircuitParameter.NumberOfReceive))
        sbMessage.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.CircuitParameter.TimeOfReceive))
        sbMessage.Append(String.Format("<NumberOfReDial>{0}</NumberOfReDial>", PermanentFax.CircuitParameter.NumberOfReDial))
        sbMessage.Append(String.Format("<IntervalOfReDial>{0}</IntervalOfReDial>", PermanentFax.CircuitParameter.IntervalOfReDial))
        sbMessage.Append(String.Format("<OuterTelephone><Sound>{0}</Sound><CallTime>{1}</CallTime></OuterTelephone>", PermanentFax.CircuitParameter.OuterTelephone.Sound.ToLower, PermanentFax.CircuitParameter.OuterTelephone.CallTime))
        sbMessage.Append(String.Format("<AutoCircuitChange>{0}</AutoCircuitChange>", PermanentFax.CircuitParameter.AutoCircuitChange.ToLower))
        sbMessage.Append(String.Format("<TelFaxVoiceCheck>{0}</TelFaxVoiceCheck>", PermanentFax.CircuitParameter.TelFaxVoiceCheck))
        sbMessage.Append(String.Format("<AnsweringDevice>{0}</AnsweringDevice>", PermanentFax.CircuitParameter.AnsweringDevice.ToLower))
        ' CircuitMonitorSound packs Enable, ReceiveVolume and SendVolume into one formatted
        ' string, in that order.
        sbMessage.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable><ReceiveVolume>{1}</ReceiveVolume><SendVolume>{2}</SendVolume></CircuitMonitorSound>", PermanentFax.CircuitParameter.CircuitMonitorSound.Enable, PermanentFax.CircuitParameter.CircuitMonitorSound.ReceiveVolume, PermanentFax.CircuitParameter.CircuitMonitorSound.SendVolume))
        sbMessage.Append(String.Format("<ExternalPhoneSeparation>{0}</ExternalPhoneSeparation>", PermanentFax.CircuitParameter.ExternalPhoneSeparation))
        sbMessage.Append(String.Format("<ManualReceptionV34>{0}</ManualReceptionV34>", PermanentFax.CircuitParameter.ManualReceptionV34))
        sbMessage.Append(String.Format("<RingPattern>{0}</RingPattern>", PermanentFax.CircuitParameter.RingPattern))

        ' Pausetime is left out for Deneb and Sparrow_1_2_SFP devices, while the rest of
        ' CircuitParameter is written for every device.
        If DeviceType.IsDenebDevice = False And Not DeviceType.IsSparrow_1_2_SFP_Device() Then
            sbMessage.Append(String.Format("<Pausetime>{0}</Pausetime>", PermanentFax.CircuitParameter.Pausetime))
        End If

        sbMessage.Append("</CircuitParameter>")

        '/*Send Receive mode*/

        If Not IsMonochrome Then
            ' SendReceiveMode is written only when IsMonochrome is False. For a monochrome device,
            ' the Function element follows CircuitParameter directly.
            sbMessage.Append("<SendReceiveMode>")
            sbMessage.Append(String.Format("<ReceivePrintPermission>{0}</ReceivePrintPermission>", PermanentFax.SendReceiveMode.ReceivePrintPermission))
            sbMessage.Append("</SendReceiveMode>")
        End If

        '/*Fuction*/
        sbMessage.Append("<Function>")
        sbMessage.Append(String.Format("<InputTwiceSend>{0}</InputTwiceSend>", PermanentFax.FunctionInfo.InputTwiceSend))
        sbMessage.Append(String.Format("<InputTwiceRegistration>{0}</InputTwiceRegistration>", PermanentFax.FunctionInfo.InputTwiceRegistration))
        sbMessage.Append(String.Format("<DisplayDestinationCheck>{0}</DisplayDestinationCheck>", PermanentFax.FunctionInfo.DisplayDestinationCheck))

        ' SendAuthPassword is included only when IsDisplayDestinationCheck is true. It is not
        ' built by hand: CXmlSerializeUtility.GetSerializedXml serializes it as a
        ' CSendAuthPassword with the given MessageNamespace, and the resulting text is appended
        ' inside the Function element.
        If PermanentFax.FunctionInfo.IsDisplayDestinationCheck Then

            Dim xmlstr As String = CXmlSerializeUtility.GetSerializedXml(PermanentFax.FunctionInfo.SendAuthPassword, GetType(MsgMin.Device.AdminSetting.Permanent.Parameter.CSendAuthPassword), MessageNamespace)
            sbMessage.Append(xmlstr)
        End If
        sbMessage.Append("</Function>")

        '/*Forwarding*/
        sbMessage.Append("<Forwarding>")
        sbMessage.Append(String.Format("<LineType>{0}</LineType>", PermanentFax.Forwarding.LineType))
        ' Kind and its target are written only when Condition is not "None". Condition itself is
        ' always written, after them. For example, Condition "None" gives LineType followed
        ' directly by Condition.
        If PermanentFax.Forwarding.Condition <> "None" Then
            sbMessage.Append(String.Format("<Kind>{0}</Kind>", PermanentFax.Forwarding.Kind))
            ' Direct forwarding sends the To value through ToSafeHtml, while Abbr and Group send
            ' TargetNo. Any other Kind writes no target element.
            If PermanentFax.Forwarding.Kind = "Direct" Then
                sbMessage.Append(String.Format("<To>{0}</To>", ToSafeHtml(PermanentFax.Forwarding.ToInfo)))
            ElseIf PermanentFax.Forwarding.Kind = "Abbr" Or PermanentFax.Forwarding.Kind = "Group" Then
                sbMessage.Append(String.Format("<TargetNo>{0}</TargetNo>", PermanentFax.Forwarding.TargetNo))
            End If
        End If
        sbMessage.Append(String.Format("<Condition>{0}</Condition>", PermanentFax.Forwarding.Condition))
        sbMessage.Append("</Forwarding>")

        ' The whole MultiLinesSetting block is written only for devices that are neither Deneb nor
        ' Sparrow.
        If DeviceType.IsDenebDevice = False And DeviceType.IsSparrowDevice() = False Then
            '/*MultiLinesSetting*/
            sbMessage.Append("<MultiLinesSetting>")
            sbMessage.Append("<CircuitParameter>")
            sbMessage.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter.DialType))
            sbMessage.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter.NumberOfReceive))
            sbMessage.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter.TimeOfReceive))
            ' Here the monitor sound Enable is written as stored. CircuitParameter3 and
            ' CircuitParameter4 below instead write a literal On or Off chosen by IsEnable_OnOff.
            sbMessage.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", PermanentFax.MultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable))
            sbMessage.Append(String.Format("<RingPattern>{0}</RingPattern>", PermanentFax.MultiLinesSetting.CircuitParameter.RingPattern))
            sbMessage.Append(String.Format("<Pausetime>{0}</Pausetime>", PermanentFax.MultiLinesSetting.CircuitParameter.Pausetime))
            sbMessage.Append("</CircuitParameter>")

            sbMessage.Append("<CircuitParameter3>")
            sbMessage.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter3.DialType))
            sbMessage.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter3.NumberOfReceive))
            sbMessage.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter3.TimeOfReceive))
            If PermanentFax.MultiLinesSetting.CircuitParameter3.CircuitMonitorSound.IsEnable_OnOff Then
                sbMessage.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "On"))
            Else
                sbMessage.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "Off"))
            End If
            sbMessage.Append(String.Format("<RingPattern>{0}</RingPattern>", PermanentFax.MultiLinesSetting.CircuitParameter3.RingPattern))
            sbMessage.Append(String.Format("<Pausetime>{0}</Pausetime>", PermanentFax.MultiLinesSetting.CircuitParameter3.Pausetime))
            sbMessage.Append("</CircuitParameter3>")

            sbMessage.Append("<CircuitParameter4>")
            sbMessage.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter4.DialType))
            sbMessage.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter4.NumberOfReceive))
            sbMessage.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter4.TimeOfReceive))
            If PermanentFax.MultiLinesSetting.CircuitParameter4.CircuitMonitorSound.IsEnable_OnOff Then
                sbMessage.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "On"))
            Else
                sbMessage.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "Off"))
            End If
            sbMessage.Append(String.Format("<RingPattern>{0}</RingPattern>", PermanentFax.MultiLinesSetting.CircuitParameter4.RingPattern))
            sbMessage.Append(String.Format("<Pausetime>{0}</Pausetime>", PermanentFax.MultiLinesSetting.CircuitParameter4.Pausetime))
            sbMessage.Append("</CircuitParameter4>")

            sbMessage.Append("<Function>")
            sbMessage.Append(String.Format("<PcFaxSetting>{0}</PcFaxSetting>", PermanentFax.MultiLinesSetting.MultiLinesFunction.PcFaxSetting))
            ' PcFaxSetting3 and PcFaxSetting4 are always the literal "None", whatever the settings
            ' object holds.
            sbMessage.Append(String.Format("<PcFaxSetting3>{0}</PcFaxSetting3>", "None"))
            sbMessage.Append(String.Format("<PcFaxSetting4>{0}</PcFaxSetting4>", "None"))
            ' NumberDisplay itself is lowercased, so it carries true or false, while its two
            ' derived copies carry On or Off.
            sbMessage.Append(String.Format("<NumberDisplay>{0}</NumberDisplay>", PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay.ToLower))
            ' NumberDisplay3 and NumberDisplay4 both come from the single NumberDisplay value.
            ' Boolean.Parse turns it into True or False, which is then written as "On" or "Off".
            ' For example, "True" gives NumberDisplay true, NumberDisplay3 On and NumberDisplay4
            ' On. Boolean.Parse accepts only true or false in any casing, with optional
            ' surrounding white space; any other text, such as "On", throws FormatException.
            If Boolean.Parse(PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay) Then
                sbMessage.Append(String.Format("<NumberDisplay3>{0}</NumberDisplay3>", "On"))
            Else
                sbMessage.Append(String.Format("<NumberDisplay3>{0}</NumberDisplay3>", "Off"))
            End If
            If Boolean.Parse(PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay) Then
                sbMessage.Append(String.Format("<NumberDisplay4>{0}</NumberDisplay4>", "On"))
            Else
                sbMessage.Append(String.Format("<NumberDisplay4>{0}</NumberDisplay4>", "Off"))
            End If
            sbMessage.Append("</Function>")

            sbMessage.Append("<LineSetting>")
            ' LineSetting and the three MultiLinesFaxID elements after it are each written
            ' directly from the matching property on MultiLinesSetting.
            sbMessage.Append(String.Format("<Line2Setting>{0}</Line2Setting>", PermanentFax.MultiLinesSetting.LineSetting.Line2Setting))
            sbMessage.Append(String.Format("<Line3Setting>{0}</Line3Setting>", PermanentFax.MultiLinesSetting.LineSetting.Line3Setting))
            sbMessage.Append(String.Format("<Line4Setting>{0}</Line4Setting>", PermanentFax.MultiLinesSetting.LineSetting.Line4Setting))
            sbMessage.Append("</LineSetting>")

            sbMessage.Append(String.Format("<MultiLinesFaxID>{0}</MultiLinesFaxID>", PermanentFax.MultiLinesSetting.MultiLinesFaxID))
            sbMessage.Append(String.Format("<MultiLinesFaxID3>{0}</MultiLinesFaxID3>", PermanentFax.MultiLinesSetting.MultiLinesFaxID3))
            sbMessage.Append(String.Format("<MultiLinesFaxID4>{0}</MultiLinesFaxID4>", PermanentFax.MultiLinesSetting.MultiLinesFaxID4))

            sbMessage.Append("</MultiLinesSetting>")


        End If

        '/*Fax Send Circuit Setting*/
        sbMessage.Append(String.Format("<FaxSendCircuitSetting>{0}</FaxSendCircuitSetting>", PermanentFax.FaxSendCircuitSetting))

        ' FaxSendCircuitSetting, appended just before this, is written for every device, whatever
        ' the device-type checks above decided.
        sbMessage.Append("</Fax>")

        Return sbMessage.ToString
    End Function

    '/*------------------------------------------------------*/
    '/*                                                      */
    '/* 13.6.15.1.1.4 STRUCTURED_MSG_DEV_GET                 */
    '/*                                                      */
    '/*------------------------------------------------------*/
    '/*
    ' * Permanent settings
    ' * Admin
    ' */
    Public Shared Function GetPermanentSettingAdminMessage( _
    ByVal Admin As MsgMin.Device.AdminSetting.Permanent.CAdmin, _
    ByVal MessageNamespace As String, ByVal isSSL As Boolean _
    ) As String

        Dim sbMessage As New StringBuilder

        sbMessage.Append("<Admin>")

        ' Name and InternalTelephone pass through ToSafeHtml in the same way as the address.
        sbMessage.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(Admin.Name)))
        sbMessage.Append(String.Format("<InternalTelephone>{0}</InternalTelephone>", ToSafeHtml(Admin.InternalTelephone)))

        ' The admin address may contain special characters, so it is escaped
        sbMessage.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(Admin.Address)))

        sbMessage.Append("</Admin>")

        Return sbMessage.ToString
    End Function

    '/*------------------------------------------------------*/
    '/*                                                      */
    '/* 13.6.15.1.1.5 STRUCTURED_MSG_DEV_GET                 */
    '/*                                                      */
    '/*------------------------------------------------------*/
    '/*
    ' * Permanent settings
    ' * System Permanent Setting
    ' */
    Public Shared Function GetPermanentSettingSystemMessage( _
    ByVal SystemPermanentSetting As MsgMin.Device.AdminSetting.Permanent.CSystemPermanentSetting, _
    ByVal MessageNamespace As String _
    ) As String

        Dim sbMessage As New StringBuilder

        sbMessage.Append("<System>")
        ' The device name and address are wrapped in DeviceNameAddrSetting inside System, and each
        ' passes through ToSafeHtml.
        sbMessage.Append("<DeviceNameAddrSetting>")
        sbMessage.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Name)))
        sbMessage.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Address)))
        sbMessage.Append("</DeviceNameAddrSetting>")
        sbMessage.Append("</System>")
        Return sbMessage.ToString
    End Function

End Class
End Namespace
