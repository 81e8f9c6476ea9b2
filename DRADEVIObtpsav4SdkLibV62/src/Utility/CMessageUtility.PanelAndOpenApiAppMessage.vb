' Builds XML text fragments for permanent device settings (fax, administrator, device name and
' address, panel keys, Open API application lists and groups, top-menu entries and power saving)
' by appending tags to a StringBuilder from a settings data object. Each shared function takes one
' settings object, writes a single root element and returns the string. None of them keeps state
' between calls, so they can be called in any order. Text fields mostly go through ToSafeHtml,
' while numeric and enumerated values are formatted directly. Several elements are conditional on
' a key, condition or flag value, and some carry fixed constants instead of input data.
Imports DRADEVIO.bt.psa.v4.CardPluginLibrary
Imports DRADEVIO.bt.psa.v4.SDKBaseLibrary

Namespace Utility

    Partial Public Class CMessageUtility

        '**************************************************
        '　機能　 :  ファクス用メッセージ作成(内部利用専用)
        '　機能説明: 
        '　備　考 : Conference-User機能向け定義
        '**************************************************
        Public Shared Function GetPermanentSettingFaxMessage(ByVal PermanentFax As DataObjectV62.Device.AdminSetting.Permanent.CPermanentFax, _
                                                             ByVal MessageNamespace As String, _
                                                             ByVal IsMonochrome As Boolean) As String
            ' Loop counter for the sender list below; it is declared at method scope but used only
            ' by that For loop.
            Dim i As Integer
            Dim sb As New System.Text.StringBuilder
            ' Everything is written inside one <Fax> root. The output element order is exactly the
            ' order of the Append calls, so moving a call reorders the XML.
            sb.Append("<Fax>")
            ' The FaxID ID, Information and the apportion values are inserted without ToSafeHtml, unlike
            ' the FaxSender text below, so they reach the XML exactly as stored.
            sb.Append(String.Format("<FaxID><ID>{0}</ID><Name>{1}</Name></FaxID>", PermanentFax.FaxID.ID, ToSafeHtml(PermanentFax.FaxID.Name)))
            sb.Append(String.Format("<Information><Tti>{0}</Tti><FontHeight>{1}</FontHeight><PrintReceiversName>{2}</PrintReceiversName><Rti>{3}</Rti></Information>", _
                                        PermanentFax.Information.Tti, _
                                        PermanentFax.Information.FontHeight, _
                                        PermanentFax.Information.PrintReceiversName, _
                                        PermanentFax.Information.Rti))
            sb.Append(String.Format("<ReceiveInfoApportion>{0}</ReceiveInfoApportion>", PermanentFax.ReceiveInfoApportion))
            sb.Append(String.Format("<SenderInfoApportion>{0}</SenderInfoApportion>", PermanentFax.SenderInfoApportion))
            sb.Append("<FaxSender>")
            ' The four default sender strings each get their own element and pass through
            ' ToSafeHtml; Default is read from the DefaultVal property, and the others from
            ' Default2 to Default4.
            sb.Append(String.Format("<Default>{0}</Default>", ToSafeHtml(PermanentFax.FaxSender.DefaultVal)))
            sb.Append(String.Format("<Default2>{0}</Default2>", ToSafeHtml(PermanentFax.FaxSender.Default2)))
            sb.Append(String.Format("<Default3>{0}</Default3>", ToSafeHtml(PermanentFax.FaxSender.Default3)))
            sb.Append(String.Format("<Default4>{0}</Default4>", ToSafeHtml(PermanentFax.FaxSender.Default4)))
            sb.Append("<FaxSenderInfoList>")
            ' ArraySize carries the list count ahead of the entries, so it equals the number of
            ' <FaxSenderInfo> blocks the loop writes. An empty list gives ArraySize 0 and no
            ' entries, because For i = 0 To -1 runs zero times.
            sb.Append(String.Format("<ArraySize>{0}</ArraySize>", PermanentFax.FaxSender.FaxSenderInfoList.Count))
            For i = 0 To PermanentFax.FaxSender.FaxSenderInfoList.Count - 1
                sb.Append("<FaxSenderInfo>")
                ' Index is one-based and comes from the loop position, not from the data: three
                ' senders get Index 1, 2 and 3.
                sb.Append(String.Format("<Index>{0}</Index>", i + 1))
                ' Entry is lowercased before ToSafeHtml, so a stored "True" is sent as "true".
                ' ToLower needs Entry to be non-Nothing, otherwise a NullReferenceException ends
                ' the whole build.
                sb.Append(String.Format("<Entry>{0}</Entry>", ToSafeHtml((PermanentFax.FaxSender.FaxSenderInfoList(i).Entry.ToLower))))
                sb.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(PermanentFax.FaxSender.FaxSenderInfoList(i).Name)))
                sb.Append("</FaxSenderInfo>")
            Next
            sb.Append("</FaxSenderInfoList>")
            sb.Append("</FaxSender>")
            sb.Append("<CircuitParameter>")
            sb.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.CircuitParameter.DialType))
            sb.Append(String.Format("<ReceiveType>{0}</ReceiveType>", PermanentFax.CircuitParameter.ReceiveType))
            sb.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.CircuitParameter.NumberOfReceive))
            sb.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.CircuitParameter.TimeOfReceive))
            sb.Append(String.Format("<NumberOfReDial>{0}</NumberOfReDial>", PermanentFax.CircuitParameter.NumberOfReDial))
            sb.Append(String.Format("<IntervalOfReDial>{0}</IntervalOfReDial>", PermanentFax.CircuitParameter.IntervalOfReDial))
            ' Sound is lowercased while CallTime is written as given; like every ToLower call
            ' here, it requires Sound to be non-Nothing.
            sb.Append(String.Format("<OuterTelephone><Sound>{0}</Sound><CallTime>{1}</CallTime></OuterTelephone>", _
                                        PermanentFax.CircuitParameter.OuterTelephone.Sound.ToLower, _
                                        PermanentFax.CircuitParameter.OuterTelephone.CallTime))
            ' AutoCircuitChange and AnsweringDevice are lowercased as well, while TelFaxVoiceCheck
            ' between them keeps its stored case.
            sb.Append(String.Format("<AutoCircuitChange>{0}</AutoCircuitChange>", PermanentFax.CircuitParameter.AutoCircuitChange.ToLower))
            sb.Append(String.Format("<TelFaxVoiceCheck>{0}</TelFaxVoiceCheck>", PermanentFax.CircuitParameter.TelFaxVoiceCheck))
            sb.Append(String.Format("<AnsweringDevice>{0}</AnsweringDevice>", PermanentFax.CircuitParameter.AnsweringDevice.ToLower))
            ' All three monitor-sound values are written for the primary circuit; the multi-line
            ' circuit blocks further down carry only Enable.
            sb.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable><ReceiveVolume>{1}</ReceiveVolume><SendVolume>{2}</SendVolume></CircuitMonitorSound>", _
                                        PermanentFax.CircuitParameter.CircuitMonitorSound.Enable, _
                                        PermanentFax.CircuitParameter.CircuitMonitorSound.ReceiveVolume, _
                                        PermanentFax.CircuitParameter.CircuitMonitorSound.SendVolume))
            sb.Append(String.Format("<ExternalPhoneSeparation>{0}</ExternalPhoneSeparation>", PermanentFax.CircuitParameter.ExternalPhoneSeparation))
            sb.Append(String.Format("<ManualReceptionV34>{0}</ManualReceptionV34>", PermanentFax.CircuitParameter.ManualReceptionV34))
            sb.Append(String.Format("<RingPattern>{0}</RingPattern>", PermanentFax.CircuitParameter.RingPattern))
            sb.Append("</CircuitParameter>")
            '2色機の場合処理がないと送受信面の「受読印字制御」が取得できない
            If Not IsMonochrome Then
                ' SendReceiveMode is written only when IsMonochrome is False; for a monochrome
                ' call the whole element is left out rather than sent empty.
                sb.Append("<SendReceiveMode>")
                sb.Append(String.Format("<ReceivePrintPermission>{0}</ReceivePrintPermission>", PermanentFax.SendReceiveMode.ReceivePrintPermission))
                sb.Append("</SendReceiveMode>")
            End If
            ' This <Function> holds the fax function flags. A second, different <Function> element
            ' appears later inside <MultiLinesSetting>, so edits must target the right one.
            sb.Append("<Function>")
            sb.Append(String.Format("<InputTwiceSend>{0}</InputTwiceSend>", PermanentFax.FunctionInfo.InputTwiceSend))
            sb.Append(String.Format("<InputTwiceRegistration>{0}</InputTwiceRegistration>", PermanentFax.FunctionInfo.InputTwiceRegistration))
            ' DisplayDestinationCheck is always written from its stored value, but whether the
            ' password block follows is decided by the separate IsDisplayDestinationCheck
            ' property, not by this value.
            sb.Append(String.Format("<DisplayDestinationCheck>{0}</DisplayDestinationCheck>", PermanentFax.FunctionInfo.DisplayDestinationCheck))
            If (PermanentFax.FunctionInfo.IsDisplayDestinationCheck) Then
                Dim PasswordXml As String
                ' SendAuthPassword is serialized as CSendAuthPassword under MessageNamespace. The
                ' returned XML is appended verbatim, without ToSafeHtml, as a child of <Function>.
                PasswordXml = CXmlSerializeUtility.GetSerializedXml(PermanentFax.FunctionInfo.SendAuthPassword, GetType(DataObjectV62.Device.AdminSetting.Permanent.Parameter.CSendAuthPassword), MessageNamespace)
                sb.Append(PasswordXml)
            End If
            sb.Append("</Function>")
            sb.Append("<Forwarding>")
            sb.Append(String.Format("<LineType>{0}</LineType>", PermanentFax.Forwarding.LineType))
            ' When Condition is "None", only LineType and Condition are written. Otherwise Kind
            ' follows, then To for "Direct", TargetNo for "Abbr" or "Group", and nothing more for
            ' any other Kind. For example, Kind "Group" with TargetNo 12 yields LineType,
            ' <Kind>Group</Kind>, <TargetNo>12</TargetNo>, then Condition.
            If PermanentFax.Forwarding.Condition <> "None" Then
                sb.Append(String.Format("<Kind>{0}</Kind>", PermanentFax.Forwarding.Kind))
                If PermanentFax.Forwarding.Kind = "Direct" Then
                    sb.Append(String.Format("<To>{0}</To>", PermanentFax.Forwarding.ToInfo))
                ElseIf PermanentFax.Forwarding.Kind = "Abbr" Or PermanentFax.Forwarding.Kind = "Group" Then
                    sb.Append(String.Format("<TargetNo>{0}</TargetNo>", PermanentFax.Forwarding.TargetNo))
                End If
            End If
            ' Condition is written last in every branch, after any Kind and target element, so it
            ' always closes <Forwarding>.
            sb.Append(String.Format("<Condition>{0}</Condition>", PermanentFax.Forwarding.Condition))
            sb.Append("</Forwarding>")
            sb.Append("<MultiLinesSetting>")
            sb.Append("<CircuitParameter>")
            ' The first multi-line circuit block is named plain CircuitParameter and writes Enable
            ' as stored. The blocks for circuits 3 and 4 instead turn IsEnable_OnOff into the
            ' literals On and Off.
            sb.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter.DialType))
            sb.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter.NumberOfReceive))
            sb.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter.TimeOfReceive))
            sb.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", PermanentFax.MultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable))
            sb.Append(String.Format("<RingPattern>{0}</RingPattern>", PermanentFax.MultiLinesSetting.CircuitParameter.RingPattern))
            sb.Append("</CircuitParameter>")
            sb.Append("<CircuitParameter3>")
            sb.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter3.DialType))
            sb.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter3.NumberOfReceive))
            sb.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter3.TimeOfReceive))
            ' A Boolean test on the circuit-3 monitor sound: True gives <Enable>On</Enable>, and
            ' False gives <Enable>Off</Enable>.
            If PermanentFax.MultiLinesSetting.CircuitParameter3.CircuitMonitorSound.IsEnable_OnOff Then
                sb.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "On"))
            Else
                sb.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "Off"))
            End If
            sb.Append(String.Format("<RingPattern>{0}</RingPattern>", PermanentFax.MultiLinesSetting.CircuitParameter3.RingPattern))
            sb.Append("</CircuitParameter3>")
            sb.Append("<CircuitParameter4>")
            sb.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter4.DialType))
            sb.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter4.NumberOfReceive))
            sb.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter4.TimeOfReceive))
            ' Same On/Off mapping as circuit 3, taken from the circuit-4 object's own
            ' IsEnable_OnOff.
            If PermanentFax.MultiLinesSetting.CircuitParameter4.CircuitMonitorSound.IsEnable_OnOff Then
                sb.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "On"))
            Else
                sb.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "Off"))
            End If
            sb.Append(String.Format("<RingPattern>{0}</RingPattern>", PermanentFax.MultiLinesSetting.CircuitParameter4.RingPattern))
            sb.Append("</CircuitParameter4>")
            sb.Append("<Function>")
            sb.Append(String.Format("<PcFaxSetting>{0}</PcFaxSetting>", PermanentFax.MultiLinesSetting.MultiLinesFunction.PcFaxSetting))
            ' PcFaxSetting3 and PcFaxSetting4 are the constant "None" and are not read from
            ' MultiLinesFunction; only PcFaxSetting comes from the data.
            sb.Append(String.Format("<PcFaxSetting3>{0}</PcFaxSetting3>", "None"))
            sb.Append(String.Format("<PcFaxSetting4>{0}</PcFaxSetting4>", "None"))
            ' NumberDisplay is lowercased for the first element, and the same stored string is
            ' then parsed as a Boolean for circuits 3 and 4. For example, "True" gives
            ' <NumberDisplay>true</NumberDisplay>, <NumberDisplay3>On</NumberDisplay3> and
            ' <NumberDisplay4>On</NumberDisplay4>.
            sb.Append(String.Format("<NumberDisplay>{0}</NumberDisplay>", PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay.ToLower))
            ' Boolean.Parse accepts only "True" or "False" in any letter case, optionally with
            ' surrounding white space. Any other text throws FormatException, so NumberDisplay
            ' must hold one of those two words.
            If Boolean.Parse(PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay) Then
                sb.Append(String.Format("<NumberDisplay3>{0}</NumberDisplay3>", "On"))
            Else
                sb.Append(String.Format("<NumberDisplay3>{0}</NumberDisplay3>", "Off"))
            End If
            ' The same string is parsed a second time here, so NumberDisplay3 and NumberDisplay4
            ' always carry the same value.
            If Boolean.Parse(PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay) Then
                sb.Append(String.Format("<NumberDisplay4>{0}</NumberDisplay4>", "On"))
            Else
                sb.Append(String.Format("<NumberDisplay4>{0}</NumberDisplay4>", "Off"))
            End If
            sb.Append("</Function>")
            sb.Append("<LineSetting>")
            ' The three line settings and the three multi-line fax IDs are written as stored, one
            ' element per line number.
            sb.Append(String.Format("<Line2Setting>{0}</Line2Setting>", PermanentFax.MultiLinesSetting.LineSetting.Line2Setting))
            sb.Append(String.Format("<Line3Setting>{0}</Line3Setting>", PermanentFax.MultiLinesSetting.LineSetting.Line3Setting))
            sb.Append(String.Format("<Line4Setting>{0}</Line4Setting>", PermanentFax.MultiLinesSetting.LineSetting.Line4Setting))
            sb.Append("</LineSetting>")
            sb.Append(String.Format("<MultiLinesFaxID>{0}</MultiLinesFaxID>", PermanentFax.MultiLinesSetting.MultiLinesFaxID))
            sb.Append(String.Format("<MultiLinesFaxID3>{0}</MultiLinesFaxID3>", PermanentFax.MultiLinesSetting.MultiLinesFaxID3))
            sb.Append(String.Format("<MultiLinesFaxID4>{0}</MultiLinesFaxID4>", PermanentFax.MultiLinesSetting.MultiLinesFaxID4))
            sb.Append("</MultiLinesSetting>")
            ' FaxSendCircuitSetting sits directly under <Fax> after </MultiLinesSetting> and is
            ' the last child before the root closes.
            sb.Append(String.Format("<FaxSendCircuitSetting>{0}</FaxSendCircuitSetting>", PermanentFax.FaxSendCircuitSetting))
            sb.Append("</Fax>")

            ' The result is a bare fragment with no XML declaration: only the text from <Fax> to
            ' </Fax> inclusive.
            Return sb.ToString
        End Function

        '**************************************************
        '　機能　 :  管理者設定情報用メッセージ作成(内部利用専用)
        '　機能説明: 
        '　備　考 : Conference-User機能向け定義
        '**************************************************
        Public Shared Function GetPermanentSettingAdminMessage(ByVal Admin As DataObjectV62.Device.AdminSetting.Permanent.CAdmin, _
                                                               ByVal MessageNamespace As String, _
                                                               ByVal isSSL As Boolean) As String

            Dim sb As New System.Text.StringBuilder
            ' Only Name, InternalTelephone and Address are read from the admin object, each
            ' through ToSafeHtml, under one <Admin> element.
            sb.Append("<Admin>")
            sb.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(Admin.Name)))
            sb.Append(String.Format("<InternalTelephone>{0}</InternalTelephone>", ToSafeHtml(Admin.InternalTelephone)))
            sb.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(Admin.Address)))
            sb.Append("</Admin>")

            Return sb.ToString
        End Function

        '**************************************************
        '　機能　 :  本体設定用メッセージ作成(内部利用専用)
        '　機能説明: 
        '　備　考 : Conference-User機能向け定義
        '**************************************************
        Public Shared Function GetPermanentSettingSystemMessage(ByVal SystemPermanentSetting As DataObjectV62.Device.AdminSetting.Permanent.CSystemPermanentSetting, _
                                                               ByVal MessageNamespace As String) As String

            Dim sb As New System.Text.StringBuilder
            ' Writes the device name and address nested in <DeviceNameAddrSetting> under <System>;
            ' both pass through ToSafeHtml, and nothing else from the setting object is read.
            sb.Append("<System>")
            sb.Append("<DeviceNameAddrSetting>")
            sb.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Name)))
            sb.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Address)))
            sb.Append("</DeviceNameAddrSetting>")
            sb.Append("</System>")

            Return sb.ToString
        End Function

        '**************************************************
        '　機能　 :  パネル設定情報用メッセージ作成(内部利用専用)
        '　機能説明: 
        '　備　考 : Conference-User機能向け定義
        '**************************************************
        Public Shared Function GetPermanentSettingPanelMessage(ByVal PanelPermanentSetting As DataObjectV62.Device.AdminSetting.Permanent.CPanel, _
                                                               ByVal MessageNamespace As String) As String

            Dim sb As New System.Text.StringBuilder
            sb.Append("<Panel>")
            ' For each of the four application keys, the Key value is always written, and the
            ' matching ApplicationId follows it only when that key equals "OpenapiAppliAndIws". A
            ' key with any other value sends no application ID, even if one is stored.
            sb.Append("<ApplicationKey>")
            sb.Append(String.Format("<Key1>{0}</Key1>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key1)))
            ' The comparison uses the raw Key1 string, not its ToSafeHtml form, so the match
            ' depends only on the stored value.
            If PanelPermanentSetting.ApplicationKey.Key1 = "OpenapiAppliAndIws" Then
                sb.Append(String.Format("<ApplicationId1>{0}</ApplicationId1>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId1)))
            End If
            sb.Append(String.Format("<Key2>{0}</Key2>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key2)))
            If PanelPermanentSetting.ApplicationKey.Key2 = "OpenapiAppliAndIws" Then
                sb.Append(String.Format("<ApplicationId2>{0}</ApplicationId2>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId2)))
            End If
            sb.Append(String.Format("<Key3>{0}</Key3>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key3)))
            If PanelPermanentSetting.ApplicationKey.Key3 = "OpenapiAppliAndIws" Then
                sb.Append(String.Format("<ApplicationId3>{0}</ApplicationId3>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId3)))
            End If
            sb.Append(String.Format("<Key4>{0}</Key4>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key4)))
            If PanelPermanentSetting.ApplicationKey.Key4 = "OpenapiAppliAndIws" Then
                sb.Append(String.Format("<ApplicationId4>{0}</ApplicationId4>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId4)))
            End If
            sb.Append("</ApplicationKey>")
            sb.Append("<SoftKeySetting>")
            sb.Append(String.Format("<SlideMenu>{0}</SlideMenu>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.SlideMenu)))
            sb.Append(String.Format("<Tenkey>{0}</Tenkey>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.Tenkey)))
            sb.Append(String.Format("<ZoomDisplay>{0}</ZoomDisplay>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.ZoomDisplay)))
            sb.Append(String.Format("<SlideMenuTheme>{0}</SlideMenuTheme>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.SlideMenuTheme)))
            sb.Append("<SoftkeyList>")
            ' ArraySize is the constant 5 and the loop always reads positions 0 to 4, whatever
            ' SoftkeyList holds, so it needs at least five entries, and entries past the fifth are
            ' never sent.
            sb.Append(String.Format("<ArraySize>{0}</ArraySize>", 5))
            For i As Integer = 0 To 4
                With PanelPermanentSetting.SoftKeySetting.SoftkeyList(i)
                    sb.Append("<Softkey>")
                    sb.Append(String.Format("<Key>{0}</Key>", ToSafeHtml(.Key)))
                    ' As with the application keys, ApplicationId is placed between Key and Index
                    ' only for the OpenapiAppliAndIws key.
                    If .Key = "OpenapiAppliAndIws" Then
                        sb.Append(String.Format("<ApplicationId>{0}</ApplicationId>", ToSafeHtml(.ApplicationId)))
                    End If
                    ' Index here comes from the softkey object itself, unlike the fax sender list,
                    ' where it is computed from the loop position.
                    sb.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(.Index)))
                    sb.Append("</Softkey>")
                End With
            Next
            sb.Append("</SoftkeyList>")
            sb.Append("</SoftKeySetting>")
            sb.Append("</Panel>")
            Return sb.ToString
        End Function
        Public Shared Function GetOpenapiAppList(ByVal OpenapiAppList As DataObjectV62.Device.AdminSetting.Permanent.COpenapiAppList, _
                                                    ByVal MessageNamespace As String) As String

            Dim sb As New System.Text.StringBuilder
            ' Unlike the other list builders, this one writes no ArraySize, and each application
            ' contributes only an <AppListName> element with no per-entry wrapper. An empty list
            ' yields just <OpenapiAppList></OpenapiAppList>.
            sb.Append(String.Format("<OpenapiAppList>"))
            For Each OneElement As DataObjectV62.Device.AdminSetting.Permanent.Parameter.COpenapiApp In OpenapiAppList
                sb.Append(String.Format("<AppListName>{0}</AppListName>", ToSafeHtml(OneElement.AppListName)))
            Next
            sb.Append("</OpenapiAppList>")

            Return (sb.ToString)
        End Function
        Public Shared Function GetOpenapiAppGroup(ByVal OpenapiAppGroupList As DataObjectV62.Device.AdminSetting.Permanent.COpenapiAppGroupList, _
                                                    ByVal MessageNamespace As String) As String

            Dim sb As New System.Text.StringBuilder
            sb.Append(String.Format("<OpenapiAppGroupList>"))
            ' ArraySize is the group count turned into text and passed through ToSafeHtml. It is
            ' written before the entries, so it matches the number of <OpenapiAppGroup> blocks
            ' that follow.
            sb.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(OpenapiAppGroupList.Count.ToString())))
            For Each OneElement As DataObjectV62.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup In OpenapiAppGroupList
                sb.Append(String.Format("<OpenapiAppGroup>"))
                sb.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(OneElement.Index)))
                'To make sure this field is off for return message due to limitation of SRM
                sb.Append(String.Format("<AutoAllocate>{0}</AutoAllocate>", ToSafeHtml("Off")))
                ' IconRegistration, Enable and GroupName, like Index, are copied from each group
                ' through ToSafeHtml; AutoAllocate is the only field that ignores the data.
                sb.Append(String.Format("<IconRegistration>{0}</IconRegistration>", ToSafeHtml(OneElement.IconRegistration)))
                sb.Append(String.Format("<Enable>{0}</Enable>", ToSafeHtml(OneElement.Enable)))
                sb.Append(String.Format("<GroupName>{0}</GroupName>", ToSafeHtml(OneElement.GroupName)))
                sb.Append(String.Format("</OpenapiAppGroup>"))
            Next
            sb.Append("</OpenapiAppGroupList>")

            Return (sb.ToString)
        End Function

        Public Shared Function GetGroupAffiliationAppList(ByVal GroupAffiliationAppList As DataObjectV62.Device.AdminSetting.Permanent.CGroupAffiliationAppList, _
                                                    ByVal MessageNamespace As String) As String

            Dim sb As New System.Text.StringBuilder
            sb.Append(String.Format("<GroupAffiliationAppList>"))
            ' The count is written first, then one <GroupAffiliationApp> per element pairing its
            ' AppId with its AppGroupIndex, in the collection's enumeration order.
            sb.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(GroupAffiliationAppList.Count.ToString())))
            For Each OneElement As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp In GroupAffiliationAppList
                sb.Append(String.Format("<GroupAffiliationApp>"))
                sb.Append(String.Format("<AppId>{0}</AppId>", ToSafeHtml(OneElement.AppId)))
                sb.Append(String.Format("<AppGroupIndex>{0}</AppGroupIndex>", ToSafeHtml(OneElement.AppGroupIndex)))
                sb.Append(String.Format("</GroupAffiliationApp>"))
            Next
            sb.Append("</GroupAffiliationAppList>")

            Return (sb.ToString)
        End Function

        '**************************************************
        '　機能　 :  パネル設定情報用メッセージ作成(内部利用専用)
        '　機能説明: 
        '　備　考 : Conference-User機能向け定義
        '**************************************************

        Public Shared Function GetPermanentSettingPanelTopMenuList(ByVal PanelTopMenuList As DataObjectV62.Device.AdminSetting.Permanent.CPanelTopMenuList, _
                                                           ByVal MessageNamespace As String) As String

            Dim sb As New System.Text.StringBuilder
            ' The outer element is <PanelTopMenu> and each entry is wrapped in <PanelTopMenuList>,
            ' so the tag names here do not mirror the data type names.
            sb.Append(String.Format("<PanelTopMenu>"))
            sb.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(PanelTopMenuList.Count.ToString())))
            For Each OneElement As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CPanelTopMenu In PanelTopMenuList
                sb.Append(String.Format("<PanelTopMenuList>"))
                sb.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(OneElement.Index)))
                sb.Append(String.Format("<SelectFunction>{0}</SelectFunction>", ToSafeHtml(OneElement.SelectFunction)))
                ' Each optional field is written only when its string has at least one character,
                ' so empty fields leave no element. The Length test needs every field to be
                ' non-Nothing, since reading Length on Nothing throws NullReferenceException. For
                ' example, an entry with only Application filled yields Index, SelectFunction and
                ' Application, nothing more.
                If OneElement.Application.Length > 0 Then
                    sb.Append(String.Format("<Application>{0}</Application>", ToSafeHtml(OneElement.Application)))
                End If
                If OneElement.CopySetting.Length > 0 Then
                    ' The CopySetting property is written under the shorter tag name <Copy>.
                    sb.Append(String.Format("<Copy>{0}</Copy>", ToSafeHtml(OneElement.CopySetting)))
                End If
                If OneElement.ScanFax.Length > 0 Then
                    sb.Append(String.Format("<ScanFax>{0}</ScanFax>", ToSafeHtml(OneElement.ScanFax)))
                End If
                If OneElement.SystemBox.Length > 0 Then
                    sb.Append(String.Format("<SystemBox>{0}</SystemBox>", ToSafeHtml(OneElement.SystemBox)))
                End If
                If OneElement.CopyProgramId.Length > 0 Then
                    sb.Append(String.Format("<CopyProgramId>{0}</CopyProgramId>", ToSafeHtml(OneElement.CopyProgramId)))
                End If
                If OneElement.CopyProgramIconId.Length > 0 Then
                    sb.Append(String.Format("<CopyProgramIconId>{0}</CopyProgramIconId>", ToSafeHtml(OneElement.CopyProgramIconId)))
                End If
                If OneElement.ScanFaxProgramId.Length > 0 Then
                    sb.Append(String.Format("<ScanFaxProgramId>{0}</ScanFaxProgramId>", ToSafeHtml(OneElement.ScanFaxProgramId)))
                End If
                If OneElement.ScanFaxProgramIconId.Length > 0 Then
                    sb.Append(String.Format("<ScanFaxProgramIconId>{0}</ScanFaxProgramIconId>", ToSafeHtml(OneElement.ScanFaxProgramIconId)))
                End If
                If OneElement.OpenapiAppliName.Length > 0 Then
                    sb.Append(String.Format("<OpenapiAppliName>{0}</OpenapiAppliName>", ToSafeHtml(OneElement.OpenapiAppliName)))
                End If
                If OneElement.OpenapiAppliListIconId.Length > 0 Then
                    sb.Append(String.Format("<OpenapiAppliListIconId>{0}</OpenapiAppliListIconId>", ToSafeHtml(OneElement.OpenapiAppliListIconId)))
                End If
                If OneElement.OpenapiAppGroupId.Length > 0 Then
                    sb.Append(String.Format("<OpenapiAppGroupId>{0}</OpenapiAppGroupId>", ToSafeHtml(OneElement.OpenapiAppGroupId)))
                End If
                sb.Append(String.Format("</PanelTopMenuList>"))
            Next
            sb.Append("</PanelTopMenu>")

            Return (sb.ToString)
        End Function


        '**************************************************
        '　機能　 :  節電設定情報用メッセージ作成(内部利用専用)
        '　機能説明: 
        '　備　考 : Conference-User機能向け定義
        '**************************************************
        Public Shared Function GetPermanentSettingPowerMessage(ByVal Power As DataObjectV62.Device.AdminSetting.Permanent.CPower, _
                                                               ByVal MessageNamespace As String) As String

            Dim sb As New System.Text.StringBuilder
            sb.Append("<Power>")
            ' Numeric and enumerated power values are formatted as stored; only SleepMode.Enable
            ' is lowercased, so it must be non-Nothing.
            sb.Append(String.Format("<LowPower><Value>{0}</Value></LowPower>", Power.LowPower.Value))
            sb.Append("<SleepMode>")
            sb.Append(String.Format("<Enable>{0}</Enable>", Power.SleepMode.Enable.ToLower))
            sb.Append(String.Format("<Value>{0}</Value>", Power.SleepMode.Value))
            sb.Append("</SleepMode>")
            sb.Append("<DeepSleep>")
            sb.Append(String.Format("<ExtendedEnable>{0}</ExtendedEnable>", Power.DeepSleep.ExtendedEnable))
            sb.Append("</DeepSleep>")
            sb.Append(String.Format("<SavePowerKey>{0}</SavePowerKey>", Power.SavePowerKey))
            sb.Append("<AutoPowerOff>")
            sb.Append(String.Format("<Enable>{0}</Enable>", Power.AutoPowerOff.Enable))
            sb.Append("<Time>")
            ' The auto power-off time is split into separate Hour and Minute elements inside
            ' <Time>, read from the Time object's own members.
            sb.Append(String.Format("<Hour>{0}</Hour>", Power.AutoPowerOff.Time.Hour))
            sb.Append(String.Format("<Minute>{0}</Minute>", Power.AutoPowerOff.Time.Minute))
            sb.Append("</Time>")
            sb.Append("</AutoPowerOff>")
            sb.Append(String.Format("<FaxScanPowerSave>{0}</FaxScanPowerSave>", Power.FaxScanPowerSave))
            ' ElectrostaticSensor is optional: when it is Nothing or an empty string the element
            ' is omitted altogether, and when present it is written without ToSafeHtml.
            If Not String.IsNullOrEmpty(Power.ElectrostaticSensor) Then
                sb.Append(String.Format("<ElectrostaticSensor>{0}</ElectrostaticSensor>", Power.ElectrostaticSensor))
            End If
            sb.Append("</Power>")

            Return (sb.ToString)
        End Function

    End Class

End Namespace
