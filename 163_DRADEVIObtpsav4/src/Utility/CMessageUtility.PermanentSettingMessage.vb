' Builds XML text for a device's permanent administrator settings, with one Shared function per
' setting group: weekly timer, TSI, working days, paper handling, fax, admin, system, panel and
' the app lists. Each function reads one data object, appends element strings to a StringBuilder
' in a fixed order and returns the result. List sections open with an ArraySize element before
' their items. Several elements are written only when a flag or value on the data selects them, so
' the shape of the output depends on the data. GetPermanentSettingTsiMessage hands each list item
' to GetTsiSettingMessage, and the fax builder hands one nested object to CXmlSerializeUtility;
' apart from ToSafeHtml, the other functions build everything inline.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV71

Namespace Utility
Partial Public Class CMessageUtility

#Region "Message発行関数"

#Region "作成_管理者設定（標準）"

#Region "Get関数"

#Region "WeeklyTimer"
    ''' <summary>
    ''' WeeklyTimerメッセージを作成します
    ''' </summary>
    ''' <param name="WeeklyTimer"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermanentSettingWeeklyTimerMessage(ByVal WeeklyTimer As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, ByVal MessageNamespace As String, ByVal objTargetDevice As DataObjectV71.CDevice) As String
        ' Builds WeeklyTimer in this order: Enable, an optional OffPowerMode, the edited weekly
        ' settings, LunchTime, OverTime and LearningSetting. The Enable strings on the timer, on
        ' each edited setting, on LunchTime and on OverTime are lowercased before output, so a
        ' stored "True" is written as "true".
        Dim value As New Text.StringBuilder
        ' editSetIdx is a counter, not a position. It becomes the ArraySize, so the declared size
        ' matches the number of WeeklyTimerSetting elements written by the second loop.
        Dim editSetIdx As Integer = 0
        value.Append("<WeeklyTimer>")
        value.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.Enable.ToLower()))
        ' OffPowerMode is written only when IsEnable reports the timer on; a disabled timer goes
        ' straight from Enable to the settings list.
        If (WeeklyTimer.IsEnable()) Then
            value.Append(String.Format("<OffPowerMode>{0}</OffPowerMode>", WeeklyTimer.OffPowerMode))
        End If

        Dim objSetting As Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        ' This first pass only counts. For example, seven settings with IsEditFlag set on three of
        ' them give editSetIdx 3. With none flagged, the list is written with ArraySize 0 and no
        ' children.
        For Each objSetting In WeeklyTimer.WeeklyTimerSettingList
            If (objSetting.IsEditFlag) Then
                editSetIdx += 1
            End If
        Next
        value.Append("<WeeklyTimerSettingList>")
        value.Append(String.Format("<ArraySize>{0}</ArraySize>", editSetIdx))
        ' The second pass walks the same list in index order with the same IsEditFlag test, so the
        ' number of elements written matches the count above. Unflagged settings are left out
        ' entirely rather than sent as empty entries.
        For idx As Integer = 0 To WeeklyTimer.WeeklyTimerSettingList.Count - 1
            objSetting = WeeklyTimer.WeeklyTimerSettingList(idx)
            If (objSetting.IsEditFlag) Then
                value.Append("<WeeklyTimerSetting>")
                value.Append(String.Format("<Enable>{0}</Enable>", objSetting.Enable.ToLower()))
                value.Append(String.Format("<Week>{0}</Week>", objSetting.Week))

                value.Append("<OnTime>")
                ' Each time is split into Hour and Minute children, written as String.Format
                ' renders the stored values, with no padding added here.
                value.Append(String.Format("<Hour>{0}</Hour>", objSetting.OnTime.Hour))
                value.Append(String.Format("<Minute>{0}</Minute>", objSetting.OnTime.Minute))
                value.Append("</OnTime>")

                value.Append("<OffTime>")
                value.Append(String.Format("<Hour>{0}</Hour>", objSetting.OffTime.Hour))
                value.Append(String.Format("<Minute>{0}</Minute>", objSetting.OffTime.Minute))
                value.Append("</OffTime>")

                value.Append("</WeeklyTimerSetting>")
            End If
        Next
        value.Append("</WeeklyTimerSettingList>")

        ' LunchTime is written whether or not the weekly timer itself is enabled.
        value.Append("<LunchTime>")
        value.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.LunchTime.Enable.ToLower()))
        value.Append("<OnTime>")
        value.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimer.LunchTime.OnTime.Hour))
        value.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimer.LunchTime.OnTime.Minute))
        value.Append("</OnTime>")
        value.Append("<OffTime>")
        value.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimer.LunchTime.OffTime.Hour))
        value.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimer.LunchTime.OffTime.Minute))
        value.Append("</OffTime>")
        value.Append("</LunchTime>")

        ' OverTime is also written unconditionally, with its Enable lowercased like the other
        ' timer flags.
        value.Append("<OverTime>")
        value.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.OverTime.Enable.ToLower()))
        ' The password passes through ToSafeHtml, like the other text fields in this class.
        value.Append(String.Format("<Password>{0}</Password>", ToSafeHtml(WeeklyTimer.OverTime.Password)))
        value.Append("</OverTime>")

        value.Append("<LearningSetting>")
        ' The LearningSetting Enable is written as stored, without the ToLower applied to the
        ' other Enable values in this function.
        value.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.LearningSetting.Enable))
        value.Append("<LearningTimerList>")
        ' ArraySize here is the full Count of LearningTimerList. There is no edit-flag filter, so
        ' every learning timer is written, in list order.
        value.Append(String.Format("<ArraySize>{0}</ArraySize>", WeeklyTimer.LearningSetting.LearningTimerList.Count))
        ' Despite its name, this variable holds each CLearningTimer from LearningTimerList in
        ' turn.
        Dim WeeklyTimerSetting As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLearningTimer
        For idx As Integer = 0 To WeeklyTimer.LearningSetting.LearningTimerList.Count - 1
            WeeklyTimerSetting = WeeklyTimer.LearningSetting.LearningTimerList(idx)

            value.Append("<LearningTimer>")
            value.Append(String.Format("<Week>{0}</Week>", WeeklyTimerSetting.Week))
            value.Append("<OnTime>")
            value.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimerSetting.OnTime.Hour))
            value.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimerSetting.OnTime.Minute))
            value.Append("</OnTime>")
            value.Append("<OffTime>")
            value.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimerSetting.OffTime.Hour))
            value.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimerSetting.OffTime.Minute))
            value.Append("</OffTime>")
            value.Append("</LearningTimer>")
        Next
        value.Append("</LearningTimerList>")
        value.Append(String.Format("<AutoAdjustmentLevel>{0}</AutoAdjustmentLevel>", WeeklyTimer.LearningSetting.AutoAdjustmentLevel))
        ' AutoAdjustmentLevel is always written; UsageDataClear follows it only when
        ' IsUsageDataClear returns True.
        If (WeeklyTimer.LearningSetting.IsUsageDataClear()) Then
            value.Append(String.Format("<UsageDataClear>{0}</UsageDataClear>", WeeklyTimer.LearningSetting.UsageDataClear))
        End If
        value.Append("</LearningSetting>")

        value.Append("</WeeklyTimer>")
        Return value.ToString
    End Function
#End Region

#Region "Tsi"
    ''' <summary>
    ''' Tsiメッセージを作成します
    ''' </summary>
    ''' <param name="Tsi"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermanentSettingTsiMessage(ByVal Tsi As DataObjectV71.Device.AdminSetting.Permanent.CTsi, ByVal MessageNamespace As String) As String
        ' Builds TsiConfiguration from the lowercased Enable, NotExistSpecifiedBox and a TsiList
        ' whose ArraySize is TsiList.Count. An empty list gives ArraySize 0 and no Tsi children.
        Dim value As New Text.StringBuilder
        value.Append("<TsiConfiguration>")
        value.Append(String.Format("<Enable>{0}</Enable>", Tsi.Enable.ToLower()))
        value.Append(String.Format("<NotExistSpecifiedBox>{0}</NotExistSpecifiedBox>", Tsi.NotExistSpecifiedBox))
        value.Append("<TsiList>")
        value.Append(String.Format("<ArraySize>{0}</ArraySize>", Tsi.TsiList.Count))
        For Each TsiSetting As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CTsiSetting In Tsi.TsiList
            ' Each entry is rendered by GetTsiSettingMessage in enumeration order, and
            ' MessageNamespace is passed through unchanged.
            value.Append(GetTsiSettingMessage(TsiSetting, MessageNamespace))
        Next
        value.Append("</TsiList>")
        value.Append("</TsiConfiguration>")

        Return value.ToString
    End Function

    ''' <summary>
    ''' TsiSettingメッセージを作成します
    ''' </summary>
    ''' <param name="TsiSetting"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetTsiSettingMessage(ByVal TsiSetting As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CTsiSetting, ByVal MessageNamespace As String) As String
        ' Index and Destination are always written. TsiInfo is left out when IsDestinationNone is
        ' true. Then at most one number element follows, with the checks taken in the order Abbr,
        ' GroupAbbr, Box. For example, a box destination gives Index, Destination, TsiInfo and
        ' BoxNo. A destination that is not none and matches none of the three checks gets TsiInfo
        ' with no number element.
        Dim value As New Text.StringBuilder
        value.Append("<Tsi>")
        value.Append(String.Format("<Index>{0}</Index>", TsiSetting.Index))
        value.Append(String.Format("<Destination>{0}</Destination>", TsiSetting.Destination))
        If (Not TsiSetting.IsDestinationNone) Then
            value.Append(String.Format("<TsiInfo>{0}</TsiInfo>", TsiSetting.TsiInfo))
        End If
        If (TsiSetting.IsDestinationAbbr) Then
            value.Append(String.Format("<AbbrNo>{0}</AbbrNo>", TsiSetting.AbbrNo))
        ElseIf (TsiSetting.IsDestinationGroupAbbr) Then
            value.Append(String.Format("<GroupAbbrNo>{0}</GroupAbbrNo>", TsiSetting.GroupAbbrNo))
        ElseIf (TsiSetting.IsDestinationBox) Then
            value.Append(String.Format("<BoxNo>{0}</BoxNo>", TsiSetting.BoxNo))
        End If
        value.Append("</Tsi>")
        Return value.ToString()
    End Function

    ''' <summary>
    ''' Tsi2SettingメッセージをGetPermanentSettingForTSI2メッセージで呼び出したGetTsiSettingMessage関数の内容に変更しました
    ''' </summary>
    ''' <param name="TsiSetting"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetTsi2SettingMessage(ByVal TsiSetting As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CTsiSetting, ByVal MessageNamespace As String) As String
        ' Wraps one setting in TsiConfiguration and TsiConfiguration2, without Enable,
        ' NotExistSpecifiedBox or a TsiList with ArraySize. The inner Tsi element follows the same
        ' rules as GetTsiSettingMessage but is written inline, so a change to the Tsi layout in
        ' one function does not reach the other.
        Dim value As New Text.StringBuilder
        value.Append("<TsiConfiguration>")
        value.Append("<TsiConfiguration2>")
        value.Append("<Tsi>")
        value.Append(String.Format("<Index>{0}</Index>", TsiSetting.Index))
        value.Append(String.Format("<Destination>{0}</Destination>", TsiSetting.Destination))
        If (Not TsiSetting.IsDestinationNone) Then
            value.Append(String.Format("<TsiInfo>{0}</TsiInfo>", TsiSetting.TsiInfo))
        End If
        If (TsiSetting.IsDestinationAbbr) Then
            value.Append(String.Format("<AbbrNo>{0}</AbbrNo>", TsiSetting.AbbrNo))
        ElseIf (TsiSetting.IsDestinationGroupAbbr) Then
            value.Append(String.Format("<GroupAbbrNo>{0}</GroupAbbrNo>", TsiSetting.GroupAbbrNo))
        ElseIf (TsiSetting.IsDestinationBox) Then
            value.Append(String.Format("<BoxNo>{0}</BoxNo>", TsiSetting.BoxNo))
        End If
        value.Append("</Tsi>")
        value.Append("</TsiConfiguration2>")
        value.Append("</TsiConfiguration>")
        Return value.ToString()
    End Function
#End Region

#Region "WorkingDaySettingList"
    ''' <summary>
    ''' WorkingDaySettingListメッセージを作成します
    ''' </summary>
    ''' <param name="WorkingDaySettingCollection"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetWorkingDaySettingListMessage(ByVal WorkingDaySettingCollection As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWorkingDaySettingCollection, ByVal MessageNamespace As String) As String
        ' ArraySize is the collection Count, followed by one WorkingDay per item in enumeration
        ' order. Day is written as stored and Enable is lowercased.
        Dim value As New Text.StringBuilder
        value.Append("<WorkingDaySettingList>")
        value.Append(String.Format("<ArraySize>{0}</ArraySize>", WorkingDaySettingCollection.Count))
        For Each WorkingDay As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWorkingDay In WorkingDaySettingCollection
            value.Append("<WorkingDay>")
            value.Append(String.Format("<Day>{0}</Day>", WorkingDay.Day))
            value.Append(String.Format("<Enable>{0}</Enable>", WorkingDay.Enable.ToLower()))
            value.Append("</WorkingDay>")
        Next
        value.Append("</WorkingDaySettingList>")
        Return value.ToString()
    End Function
#End Region

#End Region

#End Region

#Region "作成_system"

#Region "Get関数"

#Region "CommonPaperHandling"
    ''' <summary>
    ''' CommonPaperHandlingメッセージを作成します
    ''' </summary>
    ''' <param name="CommonPaperHandling"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermanentSettingCommonPaperHandlingMessage(ByVal CommonPaperHandling As DataObjectV71.Device.AdminSetting.Permanent.CCommonPaperHandling, ByVal MessageNamespace As String) As String
        ' Writes a single child, ManualTrayPCPrintOverwrite, passed through ToSafeHtml.
        Dim value As New Text.StringBuilder
        value.Append("<CommonPaperHandling>")
        value.Append(String.Format("<ManualTrayPCPrintOverwrite>{0}</ManualTrayPCPrintOverwrite>", ToSafeHtml(CommonPaperHandling.ManualTrayPCPrintOverwrite)))
        value.Append("</CommonPaperHandling>")
        Return value.ToString()
    End Function
#End Region

#End Region

#Region "Get関数"

#Region "Fax"
    ''' <summary>
    ''' Faxメッセージを作成します
    ''' </summary>
    ''' <param name="PermanentFax"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermanentSettingFaxMessage(ByVal PermanentFax As DataObjectV71.Device.AdminSetting.Permanent.CPermanentFax, ByVal MessageNamespace As String, ByVal IsMonochrome As Boolean) As String
        ' The Fax element order is FaxID, Information, FaxSender, CircuitParameter, an optional
        ' SendReceiveMode, Function, Forwarding, FaxSendCircuitSetting. IsMonochrome only decides
        ' whether SendReceiveMode appears.
        Dim value As New Text.StringBuilder

        value.Append("<Fax>")

        ' The FaxID ID and Information values are inserted as stored, without ToSafeHtml.
        value.Append(String.Format("<FaxID><ID>{0}</ID><Name>{1}</Name></FaxID>", PermanentFax.FaxID.ID, ToSafeHtml(PermanentFax.FaxID.Name)))
        value.Append(String.Format("<Information><Tti>{0}</Tti><FontHeight>{1}</FontHeight><PrintReceiversName>{2}</PrintReceiversName><Rti>{3}</Rti></Information>", PermanentFax.Information.Tti, PermanentFax.Information.FontHeight, PermanentFax.Information.PrintReceiversName, PermanentFax.Information.Rti))

        value.Append("<FaxSender>")
        ' The sender Default value goes through ToSafeHtml and comes before the sender list.
        value.Append(String.Format("<Default>{0}</Default>", ToSafeHtml(PermanentFax.FaxSender.DefaultVal)))
        value.Append("<FaxSenderInfoList>")
        value.Append(String.Format("<ArraySize>{0}</ArraySize>", PermanentFax.FaxSender.FaxSenderInfoList.Count))
        ' Index is generated from the loop position plus one, not read from the data. The first
        ' entry gets Index 1, so indexes run from 1 to ArraySize.
        For idx As Integer = 0 To PermanentFax.FaxSender.FaxSenderInfoList.Count - 1
            value.Append("<FaxSenderInfo>")
            value.Append(String.Format("<Index>{0}</Index>", idx + 1))
            ' Entry is lowercased first, and the lowercased text is then passed through
            ' ToSafeHtml.
            value.Append(String.Format("<Entry>{0}</Entry>", ToSafeHtml(PermanentFax.FaxSender.FaxSenderInfoList(idx).Entry.ToLower())))
            value.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(PermanentFax.FaxSender.FaxSenderInfoList(idx).Name)))
            value.Append("</FaxSenderInfo>")
        Next
        value.Append("</FaxSenderInfoList>")
        value.Append("</FaxSender>")

        value.Append("<CircuitParameter>")
        ' The line parameters are written as stored, except Sound, AutoCircuitChange and
        ' AnsweringDevice, which are lowercased. The CircuitMonitorSound Enable is not lowercased.
        value.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.CircuitParameter.DialType))
        value.Append(String.Format("<ReceiveType>{0}</ReceiveType>", PermanentFax.CircuitParameter.ReceiveType))
        value.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.CircuitParameter.NumberOfReceive))
        value.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.CircuitParameter.TimeOfReceive))
        value.Append(String.Format("<NumberOfReDial>{0}</NumberOfReDial>", PermanentFax.CircuitParameter.NumberOfReDial))
        value.Append(String.Format("<IntervalOfReDial>{0}</IntervalOfReDial>", PermanentFax.CircuitParameter.IntervalOfReDial))
        value.Append(String.Format("<OuterTelephone><Sound>{0}</Sound><CallTime>{1}</CallTime></OuterTelephone>", PermanentFax.CircuitParameter.OuterTelephone.Sound.ToLower(), PermanentFax.CircuitParameter.OuterTelephone.CallTime))
        value.Append(String.Format("<AutoCircuitChange>{0}</AutoCircuitChange>", PermanentFax.CircuitParameter.AutoCircuitChange.ToLower()))
        value.Append(String.Format("<TelFaxVoiceCheck>{0}</TelFaxVoiceCheck>", PermanentFax.CircuitParameter.TelFaxVoiceCheck))
        value.Append(String.Format("<AnsweringDevice>{0}</AnsweringDevice>", PermanentFax.CircuitParameter.AnsweringDevice.ToLower()))
        value.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable><ReceiveVolume>{1}</ReceiveVolume><SendVolume>{2}</SendVolume></CircuitMonitorSound>", PermanentFax.CircuitParameter.CircuitMonitorSound.Enable, PermanentFax.CircuitParameter.CircuitMonitorSound.ReceiveVolume, PermanentFax.CircuitParameter.CircuitMonitorSound.SendVolume))
        value.Append(String.Format("<ExternalPhoneSeparation>{0}</ExternalPhoneSeparation>", PermanentFax.CircuitParameter.ExternalPhoneSeparation))
        value.Append(String.Format("<ManualReceptionV34>{0}</ManualReceptionV34>", PermanentFax.CircuitParameter.ManualReceptionV34))
        value.Append(String.Format("<RingPattern>{0}</RingPattern>", PermanentFax.CircuitParameter.RingPattern))
        value.Append("</CircuitParameter>")

        ' SendReceiveMode is written only when IsMonochrome is False. When it is True, Function
        ' follows CircuitParameter directly.
        If Not IsMonochrome Then
            value.Append("<SendReceiveMode>")
            value.Append(String.Format("<ReceivePrintPermission>{0}</ReceivePrintPermission>", PermanentFax.SendReceiveMode.ReceivePrintPermission))
            value.Append("</SendReceiveMode>")
        End If

        value.Append("<Function>")
        value.Append(String.Format("<InputTwiceSend>{0}</InputTwiceSend>", PermanentFax.FunctionInfo.InputTwiceSend))
        value.Append(String.Format("<InputTwiceRegistration>{0}</InputTwiceRegistration>", PermanentFax.FunctionInfo.InputTwiceRegistration))
        value.Append(String.Format("<DisplayDestinationCheck>{0}</DisplayDestinationCheck>", PermanentFax.FunctionInfo.DisplayDestinationCheck))
        ' DisplayDestinationCheck is written in every case. The SendAuthPassword block is added
        ' only when IsDisplayDestinationCheck is true, and its XML comes from CXmlSerializeUtility
        ' using the CSendAuthPassword type and MessageNamespace, not from hand-built strings.
        If (PermanentFax.FunctionInfo.IsDisplayDestinationCheck) Then
            Dim tmpXml As String = CXmlSerializeUtility.GetSerializedXml(PermanentFax.FunctionInfo.SendAuthPassword, GetType(DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSendAuthPassword), MessageNamespace)
            value.Append(tmpXml)
        End If
        value.Append("</Function>")

        value.Append("<Forwarding>")
        value.Append(String.Format("<LineType>{0}</LineType>", PermanentFax.Forwarding.LineType))
        ' A Condition of exactly "None" suppresses Kind and any target. Condition itself is
        ' written after them either way, so with "None" Forwarding holds only LineType and
        ' Condition.
        If (PermanentFax.Forwarding.Condition <> "None") Then
            value.Append(String.Format("<Kind>{0}</Kind>", PermanentFax.Forwarding.Kind))
            ' Kind "Direct" adds To, "Abbr" or "Group" adds TargetNo, and any other Kind is
            ' written alone with no target element.
            If (PermanentFax.Forwarding.Kind = "Direct") Then
                value.Append(String.Format("<To>{0}</To>", PermanentFax.Forwarding.ToInfo))
            ElseIf (PermanentFax.Forwarding.Kind = "Abbr" Or PermanentFax.Forwarding.Kind = "Group") Then
                value.Append(String.Format("<TargetNo>{0}</TargetNo>", PermanentFax.Forwarding.TargetNo))
            End If
        End If
        value.Append(String.Format("<Condition>{0}</Condition>", PermanentFax.Forwarding.Condition))
        value.Append("</Forwarding>")

        ' FaxSendCircuitSetting closes the fax block and is written unconditionally.
        value.Append(String.Format("<FaxSendCircuitSetting>{0}</FaxSendCircuitSetting>", PermanentFax.FaxSendCircuitSetting))
        value.Append("</Fax>")

        Return value.ToString
    End Function
#End Region 'Faxメッセージを作成します

#Region "Admin"
    ''' <summary>
    ''' Adminメッセージを作成します
    ''' </summary>
    ''' <param name="Admin"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermanentSettingAdminMessage(ByVal Admin As DataObjectV71.Device.AdminSetting.Permanent.CAdmin, ByVal MessageNamespace As String, ByVal isSSL As Boolean) As String
        ' Writes only the Admin data object's Name, InternalTelephone and Address, each passed
        ' through ToSafeHtml.
        Dim value As New System.Text.StringBuilder

        value.Append("<Admin>")
        value.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(Admin.Name)))
        value.Append(String.Format("<InternalTelephone>{0}</InternalTelephone>", ToSafeHtml(Admin.InternalTelephone)))
        value.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(Admin.Address)))
        value.Append("</Admin>")

        Return value.ToString
    End Function
#End Region

#Region "System"
    ''' <summary>
    ''' Systemメッセージを作成します
    ''' </summary>
    ''' <param name="SystemPermanentSetting"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermanentSettingSystemMessage(ByVal SystemPermanentSetting As DataObjectV71.Device.AdminSetting.Permanent.CSystemPermanentSetting, ByVal MessageNamespace As String) As String
        ' System holds a single DeviceNameAddrSetting with Name and Address, both passed through
        ' ToSafeHtml.
        Dim value As New System.Text.StringBuilder

        value.Append("<System>")
        value.Append("<DeviceNameAddrSetting>")
        value.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Name)))
        value.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Address)))
        value.Append("</DeviceNameAddrSetting>")
        value.Append("</System>")

        Return value.ToString
    End Function
#End Region

#Region "Panel"
    ''' <summary>
    ''' Panelメッセージを作成します
    ''' </summary>
    ''' <param name="PanelPermanentSetting"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermanentSettingPanelMessage(ByVal PanelPermanentSetting As DataObjectV71.Device.AdminSetting.Permanent.CPanel, ByVal MessageNamespace As String, ByVal PanelSize As Double) As String
        ' Panel holds ApplicationKey and then SoftKeySetting. Maxsoftkey is the last softkey
        ' position to write, and it depends on PanelSize.
        Dim Maxsoftkey As Integer = 0
        Dim value As New System.Text.StringBuilder
        value.Append("<Panel>")

        value.Append("<ApplicationKey>")
        value.Append(String.Format("<Key1>{0}</Key1>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key1)))
        ' ApplicationId1 is added only when Key1 equals "OpenapiAppliAndIws" exactly. The test
        ' uses the raw value while the output goes through ToSafeHtml, and keys 2 to 4 follow the
        ' same pattern.
        If (PanelPermanentSetting.ApplicationKey.Key1 = "OpenapiAppliAndIws") Then
            value.Append(String.Format("<ApplicationId1>{0}</ApplicationId1>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId1)))
        End If
        value.Append(String.Format("<Key2>{0}</Key2>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key2)))
        If (PanelPermanentSetting.ApplicationKey.Key2 = "OpenapiAppliAndIws") Then
            value.Append(String.Format("<ApplicationId2>{0}</ApplicationId2>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId2)))
        End If
        value.Append(String.Format("<Key3>{0}</Key3>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key3)))
        If (PanelPermanentSetting.ApplicationKey.Key3 = "OpenapiAppliAndIws") Then
            value.Append(String.Format("<ApplicationId3>{0}</ApplicationId3>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId3)))
        End If
        value.Append(String.Format("<Key4>{0}</Key4>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key4)))
        If (PanelPermanentSetting.ApplicationKey.Key4 = "OpenapiAppliAndIws") Then
            value.Append(String.Format("<ApplicationId4>{0}</ApplicationId4>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId4)))
        End If
        value.Append("</ApplicationKey>")
        value.Append("<SoftKeySetting>")
        value.Append(String.Format("<SlideMenu>{0}</SlideMenu>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.SlideMenu)))
        value.Append(String.Format("<Tenkey>{0}</Tenkey>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.Tenkey)))
        value.Append(String.Format("<ZoomDisplay>{0}</ZoomDisplay>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.ZoomDisplay)))
        value.Append(String.Format("<SlideMenuTheme>{0}</SlideMenuTheme>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.SlideMenuTheme)))
        value.Append("<SoftkeyList>")
        ' PanelSize is compared for exact Double equality: 10.1 gives Maxsoftkey 5, and any other
        ' value, such as 7.0, gives 4.
        If (PanelSize.Equals(10.1)) Then
            Maxsoftkey = 5
        Else
            Maxsoftkey = 4
        End If
        ' The loop below includes Maxsoftkey, so ArraySize is Maxsoftkey plus one: 6 entries when
        ' PanelSize is 10.1 and 5 otherwise.
        value.Append(String.Format("<ArraySize>{0}</ArraySize>", Maxsoftkey + 1))
        ' SoftkeyList is read by position from 0 through Maxsoftkey, so it must hold at least that
        ' many entries. Entries past Maxsoftkey are not written.
        For i As Integer = 0 To Maxsoftkey
            '定義ファイルから取得した情報を作成
            Dim Softkey As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSoftKey = PanelPermanentSetting.SoftKeySetting.SoftkeyList(i)

            value.Append("<Softkey>")
            value.Append(String.Format("<Key>{0}</Key>", ToSafeHtml(Softkey.Key)))
            If (Softkey.Key = "OpenapiAppliAndIws") Then
                value.Append(String.Format("<ApplicationId>{0}</ApplicationId>", ToSafeHtml(Softkey.ApplicationId)))
            End If
            ' Index comes from the softkey data, not from the loop counter, so it can differ from
            ' the entry's position in the list.
            value.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(Softkey.Index)))
            value.Append("</Softkey>")
        Next
        value.Append("</SoftkeyList>")
        value.Append("</SoftKeySetting>")
        value.Append("</Panel>")

        Return value.ToString
    End Function
#End Region
#Region "OpenapiAppList"
    ''' <summary>
    ''' OpenapiAppListメッセージを作成します
    ''' </summary>
    ''' <param name="OpenapiAppList"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetOpenapiAppList(ByVal OpenapiAppList As DataObjectV71.Device.AdminSetting.Permanent.COpenapiAppList, ByVal MessageNamespace As String) As String
        ' This list has no ArraySize and no per-app wrapper. Each app adds one AppListName
        ' directly under OpenapiAppList, and an empty collection gives an empty element.
        Dim value As New Text.StringBuilder
        value.Append("<OpenapiAppList>")
        For Each App As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COpenapiApp In OpenapiAppList
            value.Append(String.Format("<AppListName>{0}</AppListName>", ToSafeHtml(App.AppListName)))
        Next

        value.Append("</OpenapiAppList>")
        Return value.ToString
    End Function
#End Region
#Region "OpenapiAppList"
    ''' <summary>
    ''' OpenapiAppGroupメッセージを作成します
    ''' </summary>
    ''' <param name="OpenapiAppGroupList"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetOpenapiAppGroup(ByVal OpenapiAppGroupList As DataObjectV71.Device.AdminSetting.Permanent.COpenapiAppGroupList, ByVal MessageNamespace As String) As String
        Dim value As New Text.StringBuilder
        value.Append("<OpenapiAppGroupList>")
        ' Count is converted to a string and passed through ToSafeHtml like the item fields.
        value.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(OpenapiAppGroupList.Count.ToString)))
        For Each AppGrp As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup In OpenapiAppGroupList
            value.Append("<OpenapiAppGroup>")
            value.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(AppGrp.Index)))
            ' AutoAllocate is always the literal "Off", whatever the group's data holds.
            value.Append(String.Format("<AutoAllocate>{0}</AutoAllocate>", ToSafeHtml("Off")))
            value.Append(String.Format("<IconRegistration>{0}</IconRegistration>", ToSafeHtml(AppGrp.IconRegistration)))
            value.Append(String.Format("<Enable>{0}</Enable>", ToSafeHtml(AppGrp.Enable)))
            value.Append(String.Format("<GroupName>{0}</GroupName>", ToSafeHtml(AppGrp.GroupName)))
            value.Append("</OpenapiAppGroup>")
        Next

        value.Append("</OpenapiAppGroupList>")
        Return value.ToString
    End Function
#End Region

#Region "GroupAffiliationAppList"
    ''' <summary>
    ''' AppListメッセージを作成します
    ''' </summary>
    ''' <param name="GroupAffiliationAppList"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetGroupAffiliationAppList(ByVal GroupAffiliationAppList As DataObjectV71.Device.AdminSetting.Permanent.CGroupAffiliationAppList, ByVal MessageNamespace As String) As String
        ' ArraySize is the Count, then one GroupAffiliationApp per item pairing its AppId with its
        ' AppGroupIndex, both passed through ToSafeHtml.
        Dim value As New Text.StringBuilder
        value.Append("<GroupAffiliationAppList>")
        value.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(GroupAffiliationAppList.Count.ToString)))
        For Each AppList As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp In GroupAffiliationAppList
            value.Append("<GroupAffiliationApp>")
            value.Append(String.Format("<AppId>{0}</AppId>", ToSafeHtml(AppList.AppId)))
            value.Append(String.Format("<AppGroupIndex>{0}</AppGroupIndex>", ToSafeHtml(AppList.AppGroupIndex)))
            value.Append("</GroupAffiliationApp>")
        Next

        value.Append("</GroupAffiliationAppList>")
        Return value.ToString
    End Function
#End Region

#End Region

#End Region
#End Region
End Class
End Namespace
