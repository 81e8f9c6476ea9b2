' Serialises a device's permanent admin settings into XML fragment strings: TSI entries, working
' days, common paper handling, fax, admin contact, system name and address, panel keys, and
' Openapi application lists and groups. Each Shared function takes one settings object, appends
' opening tags, child values and closing tags to its own StringBuilder in a fixed order, and
' returns the text, so no state is shared between calls. Most list sections start with an
' ArraySize equal to the item count, and optional children appear only when a destination, key or
' condition value calls for them. GetPermanentSettingTsiMessage hands each entry to
' GetTsiSettingMessage, and the fax builder passes SendAuthPassword to CXmlSerializeUtility. Some
' values go through ToSafeHtml and others are written unchanged.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Storage
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.NetWorkSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.ServiceSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Fax

Namespace Utility
Partial Public Class CMessageUtility

#Region "PermanentSetting"

#Region "TSI Configuration"
    ''' <summary>
    ''' Get TSI Configuration Message.
    ''' </summary>
    ''' <param name="Tsi"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermanentSettingTsiMessage(ByVal Tsi As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CTsi, ByVal MessageNamespace As String) As String

        ' Produces the TsiConfiguration fragment: Enable and NotExistSpecifiedBox, then a TsiList
        ' whose ArraySize is the entry count, followed by one Tsi element per entry in list order,
        ' each built by GetTsiSettingMessage.
        Dim _Str As New System.Text.StringBuilder

        _Str.Append("<TsiConfiguration>")
        ' Enable is lowercased, so "True" is written as "true"; ToLower on Nothing throws, so
        ' Enable must be set before this call. NotExistSpecifiedBox is written as it stands.
        _Str.Append(String.Format("<Enable>{0}</Enable>", Tsi.Enable.ToLower()))
        _Str.Append(String.Format("<NotExistSpecifiedBox>{0}</NotExistSpecifiedBox>", Tsi.NotExistSpecifiedBox))
        _Str.Append("<TsiList>")
        ' ArraySize always equals the number of Tsi elements the loop appends; an empty list
        ' yields ArraySize 0 and a TsiList with no Tsi children.
        _Str.Append(String.Format("<ArraySize>{0}</ArraySize>", Tsi.TsiList.Count))

        For Each TsiSetting As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CTsiSetting In Tsi.TsiList
            ' MessageNamespace is passed on per entry, and each returned fragment is a complete
            ' Tsi element, so the fragments can be concatenated directly.
            _Str.Append(GetTsiSettingMessage(TsiSetting, MessageNamespace))
        Next

        _Str.Append("</TsiList>")
        _Str.Append("</TsiConfiguration>")

        Return _Str.ToString()
    End Function

    ''' <summary>
    ''' Get TsiSetting Message
    ''' </summary>
    ''' <param name="TsiSetting"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetTsiSettingMessage(ByVal TsiSetting As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CTsiSetting, ByVal MessageNamespace As String) As String

        ' Writes one Tsi element whose optional children depend on the setting's destination
        ' predicates; it carries no ArraySize, so callers supply the surrounding list.
        Dim _Str As New StringBuilder()

        _Str.Append("<Tsi>")
        _Str.Append(String.Format("<Index>{0}</Index>", TsiSetting.Index))
        _Str.Append(String.Format("<Destination>{0}</Destination>", TsiSetting.Destination))

        ' TsiInfo is written for every destination except the none case, so a setting with no
        ' destination carries only Index and Destination.
        If TsiSetting.IsDestinationNone = False Then
            _Str.Append(String.Format("<TsiInfo>{0}</TsiInfo>", TsiSetting.TsiInfo))
        End If

        ' The checks run in this order and at most one number element is emitted: an abbreviation
        ' destination writes AbbrNo, a group abbreviation writes GroupAbbrNo, a box writes BoxNo,
        ' and any other destination writes none of them. These numbers are placed without
        ' ToSafeHtml.
        If TsiSetting.IsDestinationAbbr() Then
            _Str.Append(String.Format("<AbbrNo>{0}</AbbrNo>", TsiSetting.AbbrNo))
        ElseIf TsiSetting.IsDestinationGroupAbbr() Then
            _Str.Append(String.Format("<GroupAbbrNo>{0}</GroupAbbrNo>", TsiSetting.GroupAbbrNo))
        ElseIf TsiSetting.IsDestinationBox() Then
            _Str.Append(String.Format("<BoxNo>{0}</BoxNo>", TsiSetting.BoxNo))
        End If

        _Str.Append("</Tsi>")

        Return _Str.ToString()
    End Function

    ''' <summary>
    ''' Get TsiSetting Message
    ''' </summary>
    ''' <param name="TsiSetting"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetTsi2SettingMessage(ByVal TsiSetting As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CTsiSetting, ByVal MessageNamespace As String) As String
        ' Builds the same Tsi element as GetTsiSettingMessage, but wrapped in TsiConfiguration and
        ' TsiConfiguration2 and carrying a single setting with no ArraySize. The body repeats
        ' GetTsiSettingMessage instead of calling it, so a change to one is not reflected in the
        ' other.
        Dim _Str As New StringBuilder()

        _Str.Append("<TsiConfiguration>")
        _Str.Append("<TsiConfiguration2>")
        _Str.Append("<Tsi>")
        _Str.Append(String.Format("<Index>{0}</Index>", TsiSetting.Index))
        _Str.Append(String.Format("<Destination>{0}</Destination>", TsiSetting.Destination))

        ' Uses the same optional-element rules as the single Tsi element: TsiInfo unless there is
        ' no destination, then at most one of AbbrNo, GroupAbbrNo or BoxNo.
        If TsiSetting.IsDestinationNone = False Then
            _Str.Append(String.Format("<TsiInfo>{0}</TsiInfo>", TsiSetting.TsiInfo))
        End If

        If TsiSetting.IsDestinationAbbr() Then
            _Str.Append(String.Format("<AbbrNo>{0}</AbbrNo>", TsiSetting.AbbrNo))
        ElseIf TsiSetting.IsDestinationGroupAbbr() Then
            _Str.Append(String.Format("<GroupAbbrNo>{0}</GroupAbbrNo>", TsiSetting.GroupAbbrNo))
        ElseIf TsiSetting.IsDestinationBox() Then
            _Str.Append(String.Format("<BoxNo>{0}</BoxNo>", TsiSetting.BoxNo))
        End If

        _Str.Append("</Tsi>")
        _Str.Append("</TsiConfiguration2>")
        _Str.Append("</TsiConfiguration>")

        Return _Str.ToString()
    End Function

    ''' <summary>
    ''' Get WorkingDaySetting Message.
    ''' </summary>
    ''' <param name="WorkingDaySettingCollection"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetWorkingDaySettingListMessage(ByVal WorkingDaySettingCollection As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWorkingDaySettingCollection, ByVal MessageNamespace As String) As String

        ' Emits WorkingDaySettingList with an ArraySize equal to the collection count, followed by
        ' one WorkingDay per item in enumeration order; an empty collection gives ArraySize 0 and
        ' no WorkingDay elements.
        Dim _Str As New System.Text.StringBuilder

        _Str.Append("<WorkingDaySettingList>")

        _Str.Append(String.Format("<ArraySize>{0}</ArraySize>", WorkingDaySettingCollection.Count))

        For Each _WorkingDay As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWorkingDay In WorkingDaySettingCollection
            _Str.Append("<WorkingDay>")
            _Str.Append(String.Format("<Day>{0}</Day>", _WorkingDay.Day))
            ' Enable is lowercased, so "False" becomes "false", and a Nothing Enable throws here.
            ' Day is written as it stands.
            _Str.Append(String.Format("<Enable>{0}</Enable>", _WorkingDay.Enable.ToLower()))
            _Str.Append("</WorkingDay>")
        Next

        _Str.Append("</WorkingDaySettingList>")

        Return _Str.ToString()

    End Function

#End Region

#Region "FXCommon PermanentSetting"

    ''' <summary>
    ''' Get CommonPaperHandling Permanet Message.
    ''' </summary>
    ''' <param name="CommonPaperHandling"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermanentSettingCommonPaperHandlingMessage(ByVal CommonPaperHandling As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CCommonPaperHandling, ByVal MessageNamespace As String) As String

        ' Produces a CommonPaperHandling element holding only ManualTrayPCPrintOverwrite, routed
        ' through ToSafeHtml.
        Dim _Str As New System.Text.StringBuilder

        _Str.Append("<CommonPaperHandling>")
        _Str.Append(String.Format("<ManualTrayPCPrintOverwrite>{0}</ManualTrayPCPrintOverwrite>", ToSafeHtml(CommonPaperHandling.ManualTrayPCPrintOverwrite)))
        _Str.Append("</CommonPaperHandling>")

        Return _Str.ToString()

    End Function

#End Region

#Region "Fax PermanentSetting"

    ''' <summary>
    ''' Get Fax PermanetSetting Message.
    ''' </summary>
    ''' <param name="PermanentFax"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermanentSettingFaxMessage(ByVal PermanentFax As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CPermanentFax, ByVal MessageNamespace As String, ByVal IsMonochrome As Boolean) As String

        ' Assembles the whole Fax element in a fixed child order: FaxID, Information, the two
        ' apportion values, FaxSender, CircuitParameter, SendReceiveMode when not monochrome,
        ' Function, Forwarding, MultiLinesSetting and FaxSendCircuitSetting. Only some text values
        ' go through ToSafeHtml; the rest are formatted directly.
        Dim _Str As New System.Text.StringBuilder

        _Str.Append("<Fax>")
        ' The FaxID name is escaped. ID and Information values are placed without escaping, and
        ' Nothing values there become empty elements.
        _Str.Append(String.Format("<FaxID><ID>{0}</ID><Name>{1}</Name></FaxID>", PermanentFax.FaxID.ID, ToSafeHtml(PermanentFax.FaxID.Name)))

        ' All four Information values are written unchanged in one element. String.Format renders
        ' Nothing as an empty string, so a missing value gives an empty child element rather than
        ' leaving it out.
        _Str.Append(String.Format("<Information><Tti>{0}</Tti><FontHeight>{1}</FontHeight><PrintReceiversName>{2}</PrintReceiversName><Rti>{3}</Rti></Information>", PermanentFax.Information.Tti, PermanentFax.Information.FontHeight, PermanentFax.Information.PrintReceiversName, PermanentFax.Information.Rti))
        _Str.Append(String.Format("<ReceiveInfoApportion>{0}</ReceiveInfoApportion>", PermanentFax.ReceiveInfoApportion))
        _Str.Append(String.Format("<SenderInfoApportion>{0}</SenderInfoApportion>", PermanentFax.SenderInfoApportion))
        _Str.Append("<FaxSender>")
        ' The four Default values are routed through ToSafeHtml. The first comes from DefaultVal,
        ' although its element is named Default.
        _Str.Append(String.Format("<Default>{0}</Default>", ToSafeHtml(PermanentFax.FaxSender.DefaultVal)))
        _Str.Append(String.Format("<Default2>{0}</Default2>", ToSafeHtml(PermanentFax.FaxSender.Default2)))
        _Str.Append(String.Format("<Default3>{0}</Default3>", ToSafeHtml(PermanentFax.FaxSender.Default3)))
        _Str.Append(String.Format("<Default4>{0}</Default4>", ToSafeHtml(PermanentFax.FaxSender.Default4)))
        _Str.Append("<FaxSenderInfoList>")
        ' ArraySize is the sender list count, which matches the number of FaxSenderInfo elements
        ' the index loop writes.
        _Str.Append(String.Format("<ArraySize>{0}</ArraySize>", PermanentFax.FaxSender.FaxSenderInfoList.Count))
        For i As Integer = 0 To PermanentFax.FaxSender.FaxSenderInfoList.Count - 1
            _Str.Append("<FaxSenderInfo>")
            ' Index is 1-based and comes from the loop counter, not from the item: the first entry
            ' gets 1 and the third gets 3.
            _Str.Append(String.Format("<Index>{0}</Index>", i + 1))
            ' Entry is lowercased before ToSafeHtml, so a Nothing Entry throws a
            ' NullReferenceException and the whole message is aborted.
            _Str.Append(String.Format("<Entry>{0}</Entry>", ToSafeHtml(PermanentFax.FaxSender.FaxSenderInfoList(i).Entry.ToLower())))
            _Str.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(PermanentFax.FaxSender.FaxSenderInfoList(i).Name)))
            _Str.Append("</FaxSenderInfo>")

        Next
        _Str.Append("</FaxSenderInfoList>")
        _Str.Append("</FaxSender>")
        _Str.Append("<CircuitParameter>")
        _Str.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.CircuitParameter.DialType))
        _Str.Append(String.Format("<ReceiveType>{0}</ReceiveType>", PermanentFax.CircuitParameter.ReceiveType))
        _Str.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.CircuitParameter.NumberOfReceive))
        _Str.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.CircuitParameter.TimeOfReceive))
        _Str.Append(String.Format("<NumberOfReDial>{0}</NumberOfReDial>", PermanentFax.CircuitParameter.NumberOfReDial))
        _Str.Append(String.Format("<IntervalOfReDial>{0}</IntervalOfReDial>", PermanentFax.CircuitParameter.IntervalOfReDial))
        ' Sound, AutoCircuitChange and AnsweringDevice are lowercased here and below, so they must
        ' not be Nothing. CallTime and the other circuit values are written as given.
        _Str.Append(String.Format("<OuterTelephone><Sound>{0}</Sound><CallTime>{1}</CallTime></OuterTelephone>", PermanentFax.CircuitParameter.OuterTelephone.Sound.ToLower(), PermanentFax.CircuitParameter.OuterTelephone.CallTime))
        _Str.Append(String.Format("<AutoCircuitChange>{0}</AutoCircuitChange>", PermanentFax.CircuitParameter.AutoCircuitChange.ToLower()))
        _Str.Append(String.Format("<TelFaxVoiceCheck>{0}</TelFaxVoiceCheck>", PermanentFax.CircuitParameter.TelFaxVoiceCheck))
        _Str.Append(String.Format("<AnsweringDevice>{0}</AnsweringDevice>", PermanentFax.CircuitParameter.AnsweringDevice.ToLower()))
        _Str.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable><ReceiveVolume>{1}</ReceiveVolume><SendVolume>{2}</SendVolume></CircuitMonitorSound>", PermanentFax.CircuitParameter.CircuitMonitorSound.Enable, PermanentFax.CircuitParameter.CircuitMonitorSound.ReceiveVolume, PermanentFax.CircuitParameter.CircuitMonitorSound.SendVolume))
        _Str.Append(String.Format("<ExternalPhoneSeparation>{0}</ExternalPhoneSeparation>", PermanentFax.CircuitParameter.ExternalPhoneSeparation))
        _Str.Append(String.Format("<ManualReceptionV34>{0}</ManualReceptionV34>", PermanentFax.CircuitParameter.ManualReceptionV34))
        _Str.Append(String.Format("<RingPattern>{0}</RingPattern>", PermanentFax.CircuitParameter.RingPattern))
        _Str.Append("</CircuitParameter>")
        ' SendReceiveMode with ReceivePrintPermission appears only when IsMonochrome is False; for
        ' a monochrome device the element is left out entirely.
        If IsMonochrome = False Then
            _Str.Append("<SendReceiveMode>")
            _Str.Append(String.Format("<ReceivePrintPermission>{0}</ReceivePrintPermission>", PermanentFax.SendReceiveMode.ReceivePrintPermission))
            _Str.Append("</SendReceiveMode>")
        End If
        _Str.Append("<Function>")
        _Str.Append(String.Format("<InputTwiceSend>{0}</InputTwiceSend>", PermanentFax.FunctionInfo.InputTwiceSend))
        _Str.Append(String.Format("<InputTwiceRegistration>{0}</InputTwiceRegistration>", PermanentFax.FunctionInfo.InputTwiceRegistration))
        _Str.Append(String.Format("<DisplayDestinationCheck>{0}</DisplayDestinationCheck>", PermanentFax.FunctionInfo.DisplayDestinationCheck))
        ' When IsDisplayDestinationCheck is True, CXmlSerializeUtility serializes SendAuthPassword
        ' as CSendAuthPassword using MessageNamespace, and that XML is appended inside Function
        ' after DisplayDestinationCheck. Otherwise Function holds only the three flags.
        If PermanentFax.FunctionInfo.IsDisplayDestinationCheck = True Then
            Dim _obj As String
            _obj = CXmlSerializeUtility.GetSerializedXml(PermanentFax.FunctionInfo.SendAuthPassword, GetType(DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CSendAuthPassword), MessageNamespace)
            _Str.Append(_obj)
        End If
        _Str.Append("</Function>")
        _Str.Append("<Forwarding>")
        _Str.Append(String.Format("<LineType>{0}</LineType>", PermanentFax.Forwarding.LineType))
        ' With Condition "None", the output holds only LineType and Condition. Otherwise Kind is
        ' written and selects one target: "Direct" adds To, "Abbr" or "Group" adds TargetNo, and
        ' any other Kind adds neither. Condition always comes last, after any target.
        If PermanentFax.Forwarding.Condition <> "None" Then
            _Str.Append(String.Format("<Kind>{0}</Kind>", PermanentFax.Forwarding.Kind))
            If PermanentFax.Forwarding.Kind = "Direct" Then
                _Str.Append(String.Format("<To>{0}</To>", PermanentFax.Forwarding.ToInfo))
            ElseIf (PermanentFax.Forwarding.Kind = "Abbr" Or PermanentFax.Forwarding.Kind = "Group") Then
                _Str.Append(String.Format("<TargetNo>{0}</TargetNo>", PermanentFax.Forwarding.TargetNo))
            End If
        End If
        _Str.Append(String.Format("<Condition>{0}</Condition>", PermanentFax.Forwarding.Condition))
        _Str.Append("</Forwarding>")
        _Str.Append("<MultiLinesSetting>")
        _Str.Append("<CircuitParameter>")
        ' The first line's CircuitParameter copies its CircuitMonitorSound Enable value unchanged,
        ' while CircuitParameter3 and CircuitParameter4 below derive theirs from IsEnable_OnOff.
        _Str.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter.DialType))
        _Str.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter.NumberOfReceive))
        _Str.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter.TimeOfReceive))
        _Str.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", PermanentFax.MultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable))
        _Str.Append(String.Format("<RingPattern>{0}</RingPattern>", PermanentFax.MultiLinesSetting.CircuitParameter.RingPattern))
        _Str.Append("</CircuitParameter>")
        _Str.Append("<CircuitParameter3>")
        _Str.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter3.DialType))
        _Str.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter3.NumberOfReceive))
        _Str.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter3.TimeOfReceive))
        ' Enable is written as the literal "On" or "Off" according to IsEnable_OnOff, rather than
        ' as the stored value.
        If PermanentFax.MultiLinesSetting.CircuitParameter3.CircuitMonitorSound.IsEnable_OnOff Then
            _Str.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "On"))
        Else
            _Str.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "Off"))
        End If
        _Str.Append(String.Format("<RingPattern>{0}</RingPattern>", PermanentFax.MultiLinesSetting.CircuitParameter3.RingPattern))
        _Str.Append("</CircuitParameter3>")
        _Str.Append("<CircuitParameter4>")
        _Str.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter4.DialType))
        _Str.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter4.NumberOfReceive))
        _Str.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter4.TimeOfReceive))
        ' Uses the same On/Off derivation as CircuitParameter3, here from the fourth line's
        ' monitor sound.
        If PermanentFax.MultiLinesSetting.CircuitParameter4.CircuitMonitorSound.IsEnable_OnOff Then
            _Str.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "On"))
        Else
            _Str.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "Off"))
        End If
        _Str.Append(String.Format("<RingPattern>{0}</RingPattern>", PermanentFax.MultiLinesSetting.CircuitParameter4.RingPattern))
        _Str.Append("</CircuitParameter4>")
        _Str.Append("<Function>")
        _Str.Append(String.Format("<PcFaxSetting>{0}</PcFaxSetting>", PermanentFax.MultiLinesSetting.MultiLinesFunction.PcFaxSetting))
        ' PcFaxSetting3 and PcFaxSetting4 are always "None"; only PcFaxSetting comes from the
        ' settings object.
        _Str.Append(String.Format("<PcFaxSetting3>{0}</PcFaxSetting3>", "None"))
        _Str.Append(String.Format("<PcFaxSetting4>{0}</PcFaxSetting4>", "None"))
        ' NumberDisplay is written lowercased, and the same source value drives both
        ' NumberDisplay3 and NumberDisplay4 below.
        _Str.Append(String.Format("<NumberDisplay>{0}</NumberDisplay>", PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay.ToLower()))
        ' Boolean.Parse accepts "True" or "False" in any case, so "True" yields NumberDisplay
        ' "true" and sets both NumberDisplay3 and NumberDisplay4 to "On". Any other text throws a
        ' FormatException; a Nothing value has already failed at the ToLower above.
        If Boolean.Parse(PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay) Then
            _Str.Append(String.Format("<NumberDisplay3>{0}</NumberDisplay3>", "On"))
        Else
            _Str.Append(String.Format("<NumberDisplay3>{0}</NumberDisplay3>", "Off"))
        End If
        If Boolean.Parse(PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay) Then
            _Str.Append(String.Format("<NumberDisplay4>{0}</NumberDisplay4>", "On"))
        Else
            _Str.Append(String.Format("<NumberDisplay4>{0}</NumberDisplay4>", "Off"))
        End If
        _Str.Append("</Function>")
        _Str.Append("<LineSetting>")
        ' The three LineSetting values and the three MultiLinesFaxID values are written unchanged,
        ' one element per line.
        _Str.Append(String.Format("<Line2Setting>{0}</Line2Setting>", PermanentFax.MultiLinesSetting.LineSetting.Line2Setting))
        _Str.Append(String.Format("<Line3Setting>{0}</Line3Setting>", PermanentFax.MultiLinesSetting.LineSetting.Line3Setting))
        _Str.Append(String.Format("<Line4Setting>{0}</Line4Setting>", PermanentFax.MultiLinesSetting.LineSetting.Line4Setting))
        _Str.Append("</LineSetting>")
        _Str.Append(String.Format("<MultiLinesFaxID>{0}</MultiLinesFaxID>", PermanentFax.MultiLinesSetting.MultiLinesFaxID))
        _Str.Append(String.Format("<MultiLinesFaxID3>{0}</MultiLinesFaxID3>", PermanentFax.MultiLinesSetting.MultiLinesFaxID3))
        _Str.Append(String.Format("<MultiLinesFaxID4>{0}</MultiLinesFaxID4>", PermanentFax.MultiLinesSetting.MultiLinesFaxID4))
        _Str.Append("</MultiLinesSetting>")
        _Str.Append(String.Format("<FaxSendCircuitSetting>{0}</FaxSendCircuitSetting>", PermanentFax.FaxSendCircuitSetting))
        _Str.Append("</Fax>")

        Return _Str.ToString()

    End Function

#End Region

#Region "ManagementPortal"
    ''' <summary>
    ''' Get Admin Message XML String
    ''' </summary>
    ''' <param name="Admin">CAdmin</param>
    ''' <param name="MessageNamespace">Namespace</param>
    ''' <returns>String </returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermanentSettingAdminMessage(ByVal Admin As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CAdmin, ByVal MessageNamespace As String, ByVal isSSL As Boolean) As String

        ' Produces the admin contact element with Name, InternalTelephone and Address, each routed
        ' through ToSafeHtml; no other field of Admin is written.
        Dim _Str As New System.Text.StringBuilder

        _Str.Append("<Admin>")
        _Str.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(Admin.Name)))
        _Str.Append(String.Format("<InternalTelephone>{0}</InternalTelephone>", ToSafeHtml(Admin.InternalTelephone)))
        _Str.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(Admin.Address)))
        _Str.Append("</Admin>")

        Return _Str.ToString()
    End Function

#End Region

#Region "System PermanentSetting"

    ''' <summary>
    ''' Get System PermanetSetting Message.
    ''' </summary>
    ''' <param name="SystemPermanentSetting"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermanentSettingSystemMessage(ByVal SystemPermanentSetting As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CSystemPermanentSetting, ByVal MessageNamespace As String) As String

        ' Produces the System element carrying only DeviceNameAddrSetting, with its Name and
        ' Address each routed through ToSafeHtml.
        Dim _Str As New System.Text.StringBuilder

        _Str.Append("<System>")

        _Str.Append("<DeviceNameAddrSetting>")
        _Str.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Name)))
        _Str.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Address)))
        _Str.Append("</DeviceNameAddrSetting>")

        _Str.Append("</System>")

        Return _Str.ToString()
    End Function

#End Region


#Region "Panel PermanentSetting"

    ''' <summary>
    ''' Get Panel PermanetSetting Message.
    ''' </summary>
    ''' <param name="PanelPermanentSetting"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermanentSettingPanelMessage(ByVal PanelPermanentSetting As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CPanel, ByVal MessageNamespace As String, ByVal PanelSize As Double) As String
        ' row holds the last softkey position to write; it is set from PanelSize before the list
        ' is built.
        Dim _Str As New System.Text.StringBuilder
        Dim row As Integer = 0
        Dim _Sfkey As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CSoftKey
        _Str.Append("<Panel>")
        _Str.Append("<ApplicationKey>")
        _Str.Append(String.Format("<Key1>{0}</Key1>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key1)))
        ' ApplicationId1 is written only when Key1 is "OpenapiAppliAndIws". The same pairing holds
        ' for Key2 to Key4, so a key with any other value carries no application id.
        If PanelPermanentSetting.ApplicationKey.Key1 = "OpenapiAppliAndIws" Then
            _Str.Append(String.Format("<ApplicationId1>{0}</ApplicationId1>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId1)))
        End If

        _Str.Append(String.Format("<Key2>{0}</Key2>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key2)))
        If PanelPermanentSetting.ApplicationKey.Key2 = "OpenapiAppliAndIws" Then
            _Str.Append(String.Format("<ApplicationId2>{0}</ApplicationId2>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId2)))
        End If

        _Str.Append(String.Format("<Key3>{0}</Key3>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key3)))
        If PanelPermanentSetting.ApplicationKey.Key3 = "OpenapiAppliAndIws" Then
            _Str.Append(String.Format("<ApplicationId3>{0}</ApplicationId3>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId3)))
        End If

        _Str.Append(String.Format("<Key4>{0}</Key4>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key4)))
        If PanelPermanentSetting.ApplicationKey.Key4 = "OpenapiAppliAndIws" Then
            _Str.Append(String.Format("<ApplicationId4>{0}</ApplicationId4>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId4)))
        End If
        _Str.Append("</ApplicationKey>")
        _Str.Append("<SoftKeySetting>")
        _Str.Append(String.Format("<SlideMenu>{0}</SlideMenu>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.SlideMenu)))
        _Str.Append(String.Format("<Tenkey>{0}</Tenkey>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.Tenkey)))
        _Str.Append(String.Format("<ZoomDisplay>{0}</ZoomDisplay>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.ZoomDisplay)))
        _Str.Append(String.Format("<SlideMenuTheme>{0}</SlideMenuTheme>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.SlideMenuTheme)))
        _Str.Append("<SoftkeyList>")
        ' Double.Equals is an exact match. A PanelSize of 10.1 gives row 5, so six softkeys at
        ' positions 0 to 5 are written; any other size, including 10.0, gives row 4 and five
        ' softkeys.
        If PanelSize.Equals(10.1) Then
            row = 5
        Else
            row = 4
        End If
        ' The count is row + 1, the number of softkeys written below.
        _Str.Append(String.Format("<ArraySize>{0}</ArraySize>", row + 1))

        ' The loop reads SoftkeyList by position from 0 through row, so the list must hold at
        ' least row + 1 entries or indexing fails. Entries beyond that are not written.
        For rowcount As Integer = 0 To row
            _Sfkey = PanelPermanentSetting.SoftKeySetting.SoftkeyList(rowcount)
            _Str.Append("<Softkey>")
            _Str.Append(String.Format("<Key>{0}</Key>", ToSafeHtml(_Sfkey.Key)))
            ' ApplicationId follows Key only for "OpenapiAppliAndIws". Index comes after it and is
            ' taken from the item, not from the loop position.
            If _Sfkey.Key = "OpenapiAppliAndIws" Then
                _Str.Append(String.Format("<ApplicationId>{0}</ApplicationId>", ToSafeHtml(_Sfkey.ApplicationId)))
            End If
            _Str.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(_Sfkey.Index)))
            _Str.Append("</Softkey>")
        Next
        _Str.Append("</SoftkeyList>")
        _Str.Append("</SoftKeySetting>")
        _Str.Append("</Panel>")

        Return _Str.ToString()
    End Function

#End Region

#End Region


#Region "OpenapiAppList Application Management"

    ''' <summary>
    ''' Get Openapi Application List
    ''' </summary>
    ''' <param name="OpenapiAppList"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetOpenapiAppList(ByVal OpenapiAppList As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.COpenapiAppList, ByVal MessageNamespace As String) As String
        ' Unlike the other lists here, OpenapiAppList has no ArraySize: it holds one AppListName
        ' element per item in enumeration order, and is empty when the list is empty.
        Dim _str As New StringBuilder

        _str.Append("<OpenapiAppList>")
        For Each op As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COpenapiApp In OpenapiAppList
            _str.Append(String.Format("<AppListName>{0}</AppListName>", ToSafeHtml(op.AppListName)))
        Next

        _str.Append("</OpenapiAppList>")
        Return _str.ToString()
    End Function

#End Region

#Region "OpenapiAppGroupList Application Management"

    ''' <summary>
    ''' Get Openapi Application Group
    ''' </summary>
    ''' <param name="OpenapiAppGroupList"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetOpenapiAppGroup(ByVal OpenapiAppGroupList As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.COpenapiAppGroupList, ByVal MessageNamespace As String) As String
        Dim _str As New StringBuilder
        _str.Append("<OpenapiAppGroupList>")
        ' The group count is converted to text and routed through ToSafeHtml before it goes into
        ' ArraySize, which matches the number of OpenapiAppGroup elements that follow.
        _str.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(OpenapiAppGroupList.Count.ToString())))
        For Each op As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup In OpenapiAppGroupList
            _str.Append("<OpenapiAppGroup>")
            _str.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(op.Index)))
            ' AutoAllocate is always written as "Off", whatever the group object holds; the other
            ' four children come from the item.
            _str.Append(String.Format("<AutoAllocate>{0}</AutoAllocate>", ToSafeHtml("Off")))
            _str.Append(String.Format("<IconRegistration>{0}</IconRegistration>", ToSafeHtml(op.IconRegistration)))
            _str.Append(String.Format("<Enable>{0}</Enable>", ToSafeHtml(op.Enable)))
            _str.Append(String.Format("<GroupName>{0}</GroupName>", ToSafeHtml(op.GroupName)))
            _str.Append("</OpenapiAppGroup>")
        Next

        _str.Append("</OpenapiAppGroupList>")
        Return _str.ToString()
    End Function

#End Region


#Region "GroupAffiliationAppList Application Management"

    ''' <summary>
    ''' Get Group Affiliation App List
    ''' </summary>
    ''' <param name="GroupAffiliationAppList"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetGroupAffiliationAppList(ByVal GroupAffiliationAppList As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CGroupAffiliationAppList, ByVal MessageNamespace As String) As String
        ' Emits ArraySize from the count, then one GroupAffiliationApp per item with its AppId and
        ' AppGroupIndex, both routed through ToSafeHtml.
        Dim _str As New StringBuilder
        _str.Append("<GroupAffiliationAppList>")
        _str.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(GroupAffiliationAppList.Count.ToString())))
        For Each op As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp In GroupAffiliationAppList
            _str.Append("<GroupAffiliationApp>")
            _str.Append(String.Format("<AppId>{0}</AppId>", ToSafeHtml(op.AppId)))
            _str.Append(String.Format("<AppGroupIndex>{0}</AppGroupIndex>", ToSafeHtml(op.AppGroupIndex)))
            _str.Append("</GroupAffiliationApp>")
        Next

        _str.Append("</GroupAffiliationAppList>")
        Return _str.ToString()

    End Function

#End Region

End Class
End Namespace
