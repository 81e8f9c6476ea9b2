' Builds XML body fragments for permanent-setting requests covering fax, admin, system, panel,
' Openapi app lists and groups, top menu and power. Each shared function takes one data object and
' writes its properties into a StringBuilder with String.Format, appending opening and closing
' tags in a fixed order and returning the finished fragment with no XML declaration. Free-text
' values are passed through ToSafeHtml before insertion, while option-like values are written as
' they stand. The functions share no state and can be called in any order. The list builders write
' an ArraySize element ahead of the items it counts, except the Openapi app list.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.SendReceiveMode
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.FunctionInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CircuitParameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.MultiLinesSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.MultiLinesFunction
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.MultiLineSetting

Namespace Utility


    Partial Public Class CMessageUtility

#Region "GetPermanentSettingFaxMessage"

        ''' <summary>
        ''' ファクスメニューのPermanentSettingリクエストのBody部分を生成
        ''' </summary>
        ''' <param name="PermanentFax">パーマネントファクスデータオブジェクト</param>
        ''' <param name="MessageNamespace">Messageメッセージのバージョンを表す文字列</param>
        ''' <param name="IsMonochrome">モノクロ機であるかを表す値</param>
        ''' <returns>Fax部分のPermanentSettingリクエストのBody部分</returns>
        Public Shared Function GetPermanentSettingFaxMessage(ByVal PermanentFax As CPermanentFax, ByVal MessageNamespace As String, ByVal IsMonochrome As Boolean) As String

            '<Fax>部分の構成
            Dim sbMessage As New System.Text.StringBuilder()
            ' Every child element below is appended in a fixed sequence, and each opening tag is
            ' matched by its closing Append, so a new block must be inserted between the right
            ' pair of tags to keep the fragment balanced.
            sbMessage.Append("<Fax>")

            '<ID>部分
            sbMessage.Append(String.Format("<FaxID><ID>{0}</ID><Name>{1}</Name></FaxID>", PermanentFax.FaxID.ID, ToSafeHtml(PermanentFax.FaxID.Name)))

            '<Information>部分
            sbMessage.Append(String.Format("<Information><Tti>{0}</Tti><FontHeight>{1}</FontHeight><PrintReceiversName>{2}</PrintReceiversName><Rti>{3}</Rti></Information>", _
                                           PermanentFax.Information.Tti, _
                                           PermanentFax.Information.FontHeight, _
                                           PermanentFax.Information.PrintReceiversName, _
                                           PermanentFax.Information.Rti))

            '<ReceiveInfoApportion>部分
            sbMessage.Append(String.Format("<ReceiveInfoApportion>{0}</ReceiveInfoApportion>", PermanentFax.ReceiveInfoApportion))

            '<SenderInfoApportion>部分
            sbMessage.Append(String.Format("<SenderInfoApportion>{0}</SenderInfoApportion>", PermanentFax.SenderInfoApportion))

            '<FaxSender>部分
            sbMessage.Append("<FaxSender>")
            ' The four default sender strings are free text, so each one goes through ToSafeHtml;
            ' the Information, Apportion and circuit values around them are formatted directly.
            sbMessage.Append(String.Format("<Default>{0}</Default>", ToSafeHtml(PermanentFax.FaxSender.DefaultVal)))
            sbMessage.Append(String.Format("<Default2>{0}</Default2>", ToSafeHtml(PermanentFax.FaxSender.Default2)))
            sbMessage.Append(String.Format("<Default3>{0}</Default3>", ToSafeHtml(PermanentFax.FaxSender.Default3)))
            sbMessage.Append(String.Format("<Default4>{0}</Default4>", ToSafeHtml(PermanentFax.FaxSender.Default4)))
            sbMessage.Append("<FaxSenderInfoList>")                 'より下の<FaxSenderInfoList>はCopy.vb プロセスを参考
            ' ArraySize is taken from the same Count that bounds the loop, so it always equals the
            ' number of FaxSenderInfo elements that follow; an empty list yields ArraySize 0 and
            ' an empty FaxSenderInfoList element.
            sbMessage.Append(String.Format("<ArraySize>{0}</ArraySize>", PermanentFax.FaxSender.FaxSenderInfoList.Count))
            Dim j As Integer = 0
            ' The loop runs from 0 to Count - 1, so it does not run at all when the list is empty.
            For j = 0 To PermanentFax.FaxSender.FaxSenderInfoList.Count - 1
                sbMessage.Append("<FaxSenderInfo>")
                ' Index is one-based even though the loop counter is zero-based: the first entry
                ' (j = 0) gets Index 1, and the third (j = 2) gets Index 3.
                sbMessage.Append(String.Format("<Index>{0}</Index>", j + 1))
                ' Entry is lowercased before escaping, for example "On" becomes "on", so it must
                ' not be Nothing because ToLower is called on it directly; Name keeps its original
                ' case.
                sbMessage.Append(String.Format("<Entry>{0}</Entry>", ToSafeHtml(PermanentFax.FaxSender.FaxSenderInfoList(j).Entry.ToLower)))
                sbMessage.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(PermanentFax.FaxSender.FaxSenderInfoList(j).Name)))
                sbMessage.Append("</FaxSenderInfo>")
            Next
            sbMessage.Append("</FaxSenderInfoList>")
            sbMessage.Append("</FaxSender>")

            '<CircuitParameter>部分
            sbMessage.Append("<CircuitParameter>")
            sbMessage.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.CircuitParameter.DialType))
            sbMessage.Append(String.Format("<ReceiveType>{0}</ReceiveType>", PermanentFax.CircuitParameter.ReceiveType))
            sbMessage.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.CircuitParameter.NumberOfReceive))
            sbMessage.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.CircuitParameter.TimeOfReceive))
            sbMessage.Append(String.Format("<NumberOfReDial>{0}</NumberOfReDial>", PermanentFax.CircuitParameter.NumberOfReDial))
            sbMessage.Append(String.Format("<IntervalOfReDial>{0}</IntervalOfReDial>", PermanentFax.CircuitParameter.IntervalOfReDial))
            ' Only Sound is lowercased here; CallTime is written unchanged inside the same
            ' OuterTelephone element.
            sbMessage.Append(String.Format("<OuterTelephone><Sound>{0}</Sound><CallTime>{1}</CallTime></OuterTelephone>", PermanentFax.CircuitParameter.OuterTelephone.Sound.ToLower, PermanentFax.CircuitParameter.OuterTelephone.CallTime))
            ' AutoCircuitChange is sent in lowercase, like AnsweringDevice below, while the other
            ' circuit values keep their case.
            sbMessage.Append(String.Format("<AutoCircuitChange>{0}</AutoCircuitChange>", PermanentFax.CircuitParameter.AutoCircuitChange.ToLower))
            sbMessage.Append(String.Format("<TelFaxVoiceCheck>{0}</TelFaxVoiceCheck>", PermanentFax.CircuitParameter.TelFaxVoiceCheck))
            sbMessage.Append(String.Format("<AnsweringDevice>{0}</AnsweringDevice>", PermanentFax.CircuitParameter.AnsweringDevice.ToLower))
            ' All three monitor-sound values for the main line are written as they stand, unlike
            ' the extra lines below, whose Enable is rebuilt from a boolean.
            sbMessage.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable><ReceiveVolume>{1}</ReceiveVolume><SendVolume>{2}</SendVolume></CircuitMonitorSound>", PermanentFax.CircuitParameter.CircuitMonitorSound.Enable, PermanentFax.CircuitParameter.CircuitMonitorSound.ReceiveVolume, PermanentFax.CircuitParameter.CircuitMonitorSound.SendVolume))
            sbMessage.Append(String.Format("<ExternalPhoneSeparation>{0}</ExternalPhoneSeparation>", PermanentFax.CircuitParameter.ExternalPhoneSeparation))
            sbMessage.Append(String.Format("<ManualReceptionV34>{0}</ManualReceptionV34>", PermanentFax.CircuitParameter.ManualReceptionV34))
            sbMessage.Append(String.Format("<RingPattern>{0}</RingPattern>", PermanentFax.CircuitParameter.RingPattern))
            sbMessage.Append("</CircuitParameter>")

            ' The SendReceiveMode block is written only when IsMonochrome is False; for a
            ' monochrome device the whole element, including ReceivePrintPermission, is left out
            ' of the fragment.
            If IsMonochrome = False Then
                '<SendReceiveMode>部分
                sbMessage.Append("<SendReceiveMode>")
                sbMessage.Append(String.Format("<ReceivePrintPermission>{0}</ReceivePrintPermission>", PermanentFax.SendReceiveMode.ReceivePrintPermission))
                sbMessage.Append("</SendReceiveMode>")
            End If

            '<Function>部分
            sbMessage.Append("<Function>")
            sbMessage.Append(String.Format("<InputTwiceSend>{0}</InputTwiceSend>", PermanentFax.FunctionInfo.InputTwiceSend))
            sbMessage.Append(String.Format("<InputTwiceRegistration>{0}</InputTwiceRegistration>", PermanentFax.FunctionInfo.InputTwiceRegistration))
            sbMessage.Append(String.Format("<DisplayDestinationCheck>{0}</DisplayDestinationCheck>", PermanentFax.FunctionInfo.DisplayDestinationCheck))
            ' The password block is gated on IsDisplayDestinationCheck rather than on the
            ' DisplayDestinationCheck string written just above, and this is the only step in the
            ' function that passes MessageNamespace on, to the XML serializer.
            If PermanentFax.FunctionInfo.IsDisplayDestinationCheck Then
                ' The serializer's output for CSendAuthPassword is appended as one piece inside
                ' Function, directly after DisplayDestinationCheck.
                Dim strSendAutuPassword As String = CXmlSerializeUtility.GetSerializedXml(PermanentFax.FunctionInfo.SendAuthPassword, GetType(CSendAuthPassword), MessageNamespace)
                sbMessage.Append(strSendAutuPassword)
            End If
            sbMessage.Append("</Function>")

            'Forwarding項目追加
            sbMessage.Append("<Forwarding>")
            ' LineType is always written, whatever the forwarding condition is.
            sbMessage.Append(String.Format("<LineType>{0}</LineType>", PermanentFax.Forwarding.LineType))
            ' When Condition is exactly "None", Forwarding holds only LineType and Condition.
            ' Otherwise Kind is added, and the target element depends on Kind: "Direct" writes To
            ' from ToInfo, "Abbr" or "Group" writes TargetNo, and any other Kind writes no target.
            If PermanentFax.Forwarding.Condition <> "None" Then
                sbMessage.Append(String.Format("<Kind>{0}</Kind>", PermanentFax.Forwarding.Kind))
                If PermanentFax.Forwarding.Kind = "Direct" Then
                    sbMessage.Append(String.Format("<To>{0}</To>", PermanentFax.Forwarding.ToInfo))
                ElseIf PermanentFax.Forwarding.Kind = "Abbr" Or PermanentFax.Forwarding.Kind = "Group" Then
                    sbMessage.Append(String.Format("<TargetNo>{0}</TargetNo>", PermanentFax.Forwarding.TargetNo))
                End If
            End If
            ' Condition is appended after the optional elements, so it is always the last child of
            ' Forwarding.
            sbMessage.Append(String.Format("<Condition>{0}</Condition>", PermanentFax.Forwarding.Condition))
            sbMessage.Append("</Forwarding>")

            'MultiLinesSetting項目追加
            sbMessage.Append("<MultiLinesSetting>")
            ' The main-line CircuitParameter under MultiLinesSetting carries only five of the
            ' fields written in the top-level CircuitParameter, and its monitor-sound element has
            ' Enable alone.
            sbMessage.Append("<CircuitParameter>")
            sbMessage.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter.DialType))
            sbMessage.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter.NumberOfReceive))
            sbMessage.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter.TimeOfReceive))
            sbMessage.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", PermanentFax.MultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable))
            sbMessage.Append(String.Format("<RingPattern>{0}</RingPattern>", PermanentFax.MultiLinesSetting.CircuitParameter.RingPattern))
            sbMessage.Append("</CircuitParameter>")
            sbMessage.Append("<CircuitParameter3>")
            sbMessage.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter3.DialType))
            sbMessage.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter3.NumberOfReceive))
            sbMessage.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter3.TimeOfReceive))
            If PermanentFax.MultiLinesSetting.CircuitParameter3.CircuitMonitorSound.IsEnable_OnOff = True Then
                sbMessage.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "On"))
            Else
                sbMessage.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "Off"))
            End If
            sbMessage.Append(String.Format("<RingPattern>{0}</RingPattern>", PermanentFax.MultiLinesSetting.CircuitParameter3.RingPattern))
            sbMessage.Append("</CircuitParameter3>")
            sbMessage.Append("<CircuitParameter4>")
            sbMessage.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter4.DialType))
            sbMessage.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter4.NumberOfReceive))
            sbMessage.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter4.TimeOfReceive))
            If PermanentFax.MultiLinesSetting.CircuitParameter4.CircuitMonitorSound.IsEnable_OnOff = True Then
                sbMessage.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "On"))
            Else
                sbMessage.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "Off"))
            End If
            sbMessage.Append(String.Format("<RingPattern>{0}</RingPattern>", PermanentFax.MultiLinesSetting.CircuitParameter4.RingPattern))
            sbMessage.Append("</CircuitParameter4>")
            sbMessage.Append("<Function>")
            sbMessage.Append(String.Format("<PcFaxSetting>{0}</PcFaxSetting>", PermanentFax.MultiLinesSetting.MultiLinesFunction.PcFaxSetting))
            ' PcFaxSetting3 and PcFaxSetting4 are always sent as the literal "None"; only the
            ' main-line PcFaxSetting comes from the data object.
            sbMessage.Append(String.Format("<PcFaxSetting3>{0}</PcFaxSetting3>", "None"))
            sbMessage.Append(String.Format("<PcFaxSetting4>{0}</PcFaxSetting4>", "None"))
            sbMessage.Append(String.Format("<NumberDisplay>{0}</NumberDisplay>", PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay.ToLower))
            ' Boolean.Parse accepts only "True" or "False" (any case, surrounding spaces allowed).
            ' Any other text, such as "On" or "", throws FormatException, and Nothing throws
            ' ArgumentNullException. For example, "True" produces NumberDisplay "true",
            ' NumberDisplay3 "On" and NumberDisplay4 "On".
            If Boolean.Parse(PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay) = True Then
                sbMessage.Append(String.Format("<NumberDisplay3>{0}</NumberDisplay3>", "On"))
            Else
                sbMessage.Append(String.Format("<NumberDisplay3>{0}</NumberDisplay3>", "Off"))
            End If
            If Boolean.Parse(PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay) = True Then
                sbMessage.Append(String.Format("<NumberDisplay4>{0}</NumberDisplay4>", "On"))
            Else
                sbMessage.Append(String.Format("<NumberDisplay4>{0}</NumberDisplay4>", "Off"))
            End If
            sbMessage.Append("</Function>")


            sbMessage.Append("<LineSetting>")
            sbMessage.Append(String.Format("<Line2Setting>{0}</Line2Setting>", PermanentFax.MultiLinesSetting.LineSetting.Line2Setting))
            sbMessage.Append(String.Format("<Line3Setting>{0}</Line3Setting>", PermanentFax.MultiLinesSetting.LineSetting.Line3Setting))
            sbMessage.Append(String.Format("<Line4Setting>{0}</Line4Setting>", PermanentFax.MultiLinesSetting.LineSetting.Line4Setting))
            sbMessage.Append("</LineSetting>")
            ' The three multi-line fax IDs are inserted directly, unlike the FaxID Name at the
            ' top, which goes through ToSafeHtml.
            sbMessage.Append(String.Format("<MultiLinesFaxID>{0}</MultiLinesFaxID>", PermanentFax.MultiLinesSetting.MultiLinesFaxID))
            sbMessage.Append(String.Format("<MultiLinesFaxID3>{0}</MultiLinesFaxID3>", PermanentFax.MultiLinesSetting.MultiLinesFaxID3))
            sbMessage.Append(String.Format("<MultiLinesFaxID4>{0}</MultiLinesFaxID4>", PermanentFax.MultiLinesSetting.MultiLinesFaxID4))
            sbMessage.Append("</MultiLinesSetting>")
            ' FaxSendCircuitSetting is written after MultiLinesSetting closes, so it is a direct
            ' child of Fax and not part of the multi-line block.
            sbMessage.Append(String.Format("<FaxSendCircuitSetting>{0}</FaxSendCircuitSetting>", PermanentFax.FaxSendCircuitSetting))

            '<Fax>部分の終了タグ
            sbMessage.Append("</Fax>")

            ' Only the Fax element is returned, with no XML declaration or namespace attribute.
            Return sbMessage.ToString()
        End Function

#End Region

#Region "GetPermanentSettingAdminMessage"

        ''' <summary>
        ''' Adminメニューのパーマネント設定リクエストのBody部分を生成
        ''' </summary>
        ''' <param name="Admin">管理者データオブジェクト</param>
        ''' <param name="MessageNamespace">Messageメッセージのバージョンを表す文字列</param>
        ''' <param name="isSSL">isSSL判定</param>
        ''' <returns>Admin部分のパーマネント設定リクエストのBody部分</returns>
        Public Shared Function GetPermanentSettingAdminMessage(ByVal Admin As CAdmin, ByVal MessageNamespace As String, ByVal isSSL As Boolean) As String

            ' All three admin text fields are free text, so each one is escaped with ToSafeHtml
            ' before it is placed between its tags.
            Dim sbMessage As New System.Text.StringBuilder

            '<Admin>部分の構成
            sbMessage.Append("<Admin>")

            '<Registration>部分
            sbMessage.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(Admin.Name)))
            sbMessage.Append(String.Format("<InternalTelephone>{0}</InternalTelephone>", ToSafeHtml(Admin.InternalTelephone)))
            sbMessage.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(Admin.Address)))

            ' The Name, InternalTelephone and Address elements sit directly under Admin, with no
            ' Registration wrapper element.
            sbMessage.Append("</Admin>")

            Return sbMessage.ToString()
        End Function

#End Region

#Region "GetPermanentSettingSystemMessage"

        ''' <summary>
        ''' システムメニューのパーマネント設定リクエストのBody部分を生成
        ''' </summary>
        ''' <param name="SystemPermanentSetting">システムデータオブジェクト</param>
        ''' <param name="MessageNamespace">Messageメッセージのバージョンを表す文字列</param>
        ''' <returns>System部分のパーマネント設定リクエストのBody部分</returns>
        Public Shared Function GetPermanentSettingSystemMessage(ByVal SystemPermanentSetting As CSystemPermanentSetting, ByVal MessageNamespace As String) As String
            'Systemメニューのパーマネント設定リクエストのBody部分
            Dim sbMessage As New System.Text.StringBuilder

            '<System>部分の構成
            sbMessage.Append("<System>")

            ' The device name and address are nested in DeviceNameAddrSetting inside System, and
            ' both are escaped because they are free text.
            sbMessage.Append("<DeviceNameAddrSetting>")
            sbMessage.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Name)))
            sbMessage.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Address)))
            sbMessage.Append("</DeviceNameAddrSetting>")

            sbMessage.Append("</System>")

            Return sbMessage.ToString()
        End Function

#End Region

#Region "GetPermanentSettingPanelMessage"

        ''' <summary>
        ''' パネルメニューのパーマネント設定リクエストのBody部分を生成
        ''' </summary>
        ''' <param name="PanelPermanentSetting">パネル設定データオブジェクト</param>
        ''' <param name="MessageNamespace">Messageメッセージのバージョンを表す文字列</param>
        ''' <param name="PanelSize">パネルサイズ</param>
        ''' <returns>Panel部分のパーマネント設定リクエストのBody部分</returns>
        Public Shared Function GetPermanentSettingPanelMessage(ByVal PanelPermanentSetting As CPanel, ByVal MessageNamespace As String, ByVal PanelSize As Double) As String

            ' cnt ends up holding the highest soft-key index to write, not the number of keys;
            ' that number is cnt + 1.
            Dim cnt As Integer = 0
            Dim soft As Parameter.CSoftKey
            Dim sbMessage As New System.Text.StringBuilder
            '<Panel>部分の構成
            sbMessage.Append("<Panel>")

            '<ApplicationKey>部分
            sbMessage.Append("<ApplicationKey>")
            ' For each of the four application keys, ApplicationIdN is written only when KeyN is
            ' exactly "OpenapiAppliAndIws". The test uses the raw value, while the element itself
            ' holds the escaped value.
            sbMessage.Append(String.Format("<Key1>{0}</Key1>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key1)))
            If PanelPermanentSetting.ApplicationKey.Key1 = "OpenapiAppliAndIws" Then
                sbMessage.Append(String.Format("<ApplicationId1>{0}</ApplicationId1>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId1)))
            End If
            sbMessage.Append(String.Format("<Key2>{0}</Key2>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key2)))
            If PanelPermanentSetting.ApplicationKey.Key2 = "OpenapiAppliAndIws" Then
                sbMessage.Append(String.Format("<ApplicationId2>{0}</ApplicationId2>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId2)))
            End If
            sbMessage.Append(String.Format("<Key3>{0}</Key3>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key3)))
            If PanelPermanentSetting.ApplicationKey.Key3 = "OpenapiAppliAndIws" Then
                sbMessage.Append(String.Format("<ApplicationId3>{0}</ApplicationId3>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId3)))
            End If
            sbMessage.Append(String.Format("<Key4>{0}</Key4>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key4)))
            If PanelPermanentSetting.ApplicationKey.Key4 = "OpenapiAppliAndIws" Then
                sbMessage.Append(String.Format("<ApplicationId4>{0}</ApplicationId4>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId4)))
            End If
            sbMessage.Append("</ApplicationKey>")

            '<SoftKeySetting>部分
            sbMessage.Append("<SoftKeySetting>")
            ' Four soft-key options are escaped and written before the list, in a fixed order.
            sbMessage.Append(String.Format("<SlideMenu>{0}</SlideMenu>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.SlideMenu)))
            sbMessage.Append(String.Format("<Tenkey>{0}</Tenkey>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.Tenkey)))
            sbMessage.Append(String.Format("<ZoomDisplay>{0}</ZoomDisplay>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.ZoomDisplay)))
            sbMessage.Append(String.Format("<SlideMenuTheme>{0}</SlideMenuTheme>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.SlideMenuTheme)))

            '<SoftKeyList> 部分
            sbMessage.Append("<SoftkeyList>")
            ' PanelSize is checked with exact Double equality. A size of 10.1 gives cnt = 5, which
            ' writes six soft keys (indices 0 to 5) and ArraySize 6. Any other size, for example
            ' 7.0, gives cnt = 4, five keys and ArraySize 5.
            If PanelSize.Equals(10.1) Then
                cnt = 5
            Else
                cnt = 4
            End If
            ' ArraySize is cnt + 1 because the loop bound below is inclusive.
            sbMessage.Append(String.Format("<ArraySize>{0}</ArraySize>", cnt + 1))
            ' Entries 0 through cnt are read by position, so SoftkeyList must hold at least cnt +
            ' 1 entries; entries beyond cnt are not written.
            For i As Integer = 0 To cnt
                soft = PanelPermanentSetting.SoftKeySetting.SoftkeyList(i)
                sbMessage.Append("<Softkey>")
                sbMessage.Append(String.Format("<Key>{0}</Key>", ToSafeHtml(soft.Key)))
                ' As with the application keys, ApplicationId is added only for the
                ' "OpenapiAppliAndIws" key.
                If soft.Key = "OpenapiAppliAndIws" Then
                    sbMessage.Append(String.Format("<ApplicationId>{0}</ApplicationId>", ToSafeHtml(soft.ApplicationId)))
                End If
                ' Index comes from the soft-key object itself, not from the loop counter, so
                ' whatever numbering the data object holds is what gets sent.
                sbMessage.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(soft.Index)))
                sbMessage.Append("</Softkey>")
            Next
            ' The element written is "SoftkeyList" with a lowercase k, while its parent is
            ' "SoftKeySetting"; XML element names are case-sensitive, so the spelling must match
            ' what the receiver reads.
            sbMessage.Append("</SoftkeyList>")
            sbMessage.Append("</SoftKeySetting>")
            sbMessage.Append("</Panel>")

            Return sbMessage.ToString()
        End Function

        ''' <summary>
        ''' パネルメニューのOpenapiアプリリスト名リクエストのBody部分を生成
        ''' </summary>
        ''' <param name="OpenapiAppList">パネル設定データオブジェクト</param>
        ''' <param name="MessageNamespace">Messageメッセージのバージョンを表す文字列</param>
        ''' <returns>Openapiアプリリスト名リクエストのBody部分</returns>
        Public Shared Function GetOpenapiAppList(ByVal OpenapiAppList As COpenapiAppList, ByVal MessageNamespace As String) As String

            Dim sbMessage As New System.Text.StringBuilder
            'Panelメニューのアプリリスト名の部分
            sbMessage.Append("<OpenapiAppList>")

            ' One AppListName is written per item, in the collection's enumeration order. No
            ' ArraySize is written here, and an empty collection yields an empty OpenapiAppList
            ' element.
            For Each openapiApp As Parameter.COpenapiApp In OpenapiAppList
                sbMessage.Append(String.Format("<AppListName>{0}</AppListName>", ToSafeHtml(openapiApp.AppListName)))
            Next
            sbMessage.Append("</OpenapiAppList>")

            Return sbMessage.ToString()
        End Function

        ''' <summary>
        ''' パネルメニューのOpenapiアプリグループリクエストのBody部分を生成
        ''' </summary>
        ''' <param name="OpenapiAppGroupList">パネル設定データオブジェクト</param>
        ''' <param name="MessageNamespace">Messageメッセージのバージョンを表す文字列</param>
        ''' <returns>OpenapiアプリグループリクエストのBody部分</returns>
        Public Shared Function GetOpenapiAppGroup(ByVal OpenapiAppGroupList As COpenapiAppGroupList, ByVal MessageNamespace As String) As String
            Dim sbMessage As New System.Text.StringBuilder
            'Panelメニューのアプリグループリストの部分
            sbMessage.Append("<OpenapiAppGroupList>")
            ' The count is converted to a string and escaped like the other values, and it is
            ' written before the groups, so it matches the number of OpenapiAppGroup elements that
            ' follow.
            sbMessage.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(OpenapiAppGroupList.Count.ToString())))

            For Each openapiAppGroup As Parameter.COpenapiAppGroup In OpenapiAppGroupList
                sbMessage.Append("<OpenapiAppGroup>")
                sbMessage.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(openapiAppGroup.Index)))
                ' AutoAllocate is always sent as "Off", whatever the group object holds; the
                ' remaining fields come from the group.
                sbMessage.Append(String.Format("<AutoAllocate>{0}</AutoAllocate>", ToSafeHtml("Off")))
                sbMessage.Append(String.Format("<IconRegistration>{0}</IconRegistration>", ToSafeHtml(openapiAppGroup.IconRegistration)))
                sbMessage.Append(String.Format("<Enable>{0}</Enable>", ToSafeHtml(openapiAppGroup.Enable)))
                sbMessage.Append(String.Format("<GroupName>{0}</GroupName>", ToSafeHtml(openapiAppGroup.GroupName)))
                sbMessage.Append("</OpenapiAppGroup>")
            Next

            sbMessage.Append("</OpenapiAppGroupList>")

            Return sbMessage.ToString()
        End Function

        ''' <summary>
        ''' パネルメニューのアプリグループ所属アプリリストリクエストのBody部分を生成
        ''' </summary>
        ''' <param name="GroupAffiliationAppList">パネル設定データオブジェクト</param>
        ''' <param name="MessageNamespace">Messageメッセージのバージョンを表す文字列</param>
        ''' <returns>アプリグループ所属アプリリストリクエストのBody部分</returns>
        Public Shared Function GetGroupAffiliationAppList(ByVal GroupAffiliationAppList As CGroupAffiliationAppList, ByVal MessageNamespace As String) As String
            Dim sbMessage As New System.Text.StringBuilder
            'Panelメニューのアプリリストの部分
            sbMessage.Append("<GroupAffiliationAppList>")
            ' ArraySize is taken from Count before the loop and equals the number of
            ' GroupAffiliationApp elements written.
            sbMessage.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(GroupAffiliationAppList.Count.ToString())))

            For Each groupAffiliationApp As Parameter.CGroupAffiliationApp In GroupAffiliationAppList
                sbMessage.Append("<GroupAffiliationApp>")
                ' Each item contributes exactly two escaped values, AppId and AppGroupIndex, in
                ' that order.
                sbMessage.Append(String.Format("<AppId>{0}</AppId>", ToSafeHtml(groupAffiliationApp.AppId)))
                sbMessage.Append(String.Format("<AppGroupIndex>{0}</AppGroupIndex>", ToSafeHtml(groupAffiliationApp.AppGroupIndex)))
                sbMessage.Append("</GroupAffiliationApp>")
            Next

            sbMessage.Append("</GroupAffiliationAppList>")

            Return sbMessage.ToString()
        End Function

        ''' <summary>
        ''' パネルメニューのトップメニューリクエストのBody部分を生成
        ''' </summary>
        ''' <param name="PanelTopMenuList">パネル設定データオブジェクト</param>
        ''' <param name="MessageNamespace">Messageメッセージのバージョンを表す文字列</param>
        ''' <returns>トップメニューリクエストのBody部分</returns>
        Public Shared Function GetPermanentSettingPanelTopMenuList(ByVal PanelTopMenuList As CPanelTopMenuList, ByVal MessageNamespace As String) As String

            Dim sbMessage As New System.Text.StringBuilder
            'Panelメニューのトップメニューの部分
            sbMessage.Append("<PanelTopMenu>")
            ' Here the outer element is PanelTopMenu and each item is wrapped in PanelTopMenuList,
            ' so the item tag carries the "List" name; ArraySize counts those item elements.
            sbMessage.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(PanelTopMenuList.Count.ToString())))

            For Each PanelTopMenu As Parameter.CPanelTopMenu In PanelTopMenuList
                sbMessage.Append("<PanelTopMenuList>")
                ' Index and SelectFunction are written for every item, while the fields after them
                ' are optional.
                sbMessage.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(PanelTopMenu.Index)))
                sbMessage.Append(String.Format("<SelectFunction>{0}</SelectFunction>", ToSafeHtml(PanelTopMenu.SelectFunction)))


                ' Each optional field is written only when its string is non-empty, so "" leaves
                ' the element out. Each property must not be Nothing, because .Length is read
                ' directly.
                If (PanelTopMenu.Application.Length > 0) Then
                    sbMessage.Append(String.Format("<Application>{0}</Application>", ToSafeHtml(PanelTopMenu.Application)))
                End If
                If (PanelTopMenu.CopySetting.Length > 0) Then
                    ' The CopySetting property is written under the element name Copy.
                    sbMessage.Append(String.Format("<Copy>{0}</Copy>", ToSafeHtml(PanelTopMenu.CopySetting)))
                End If
                If (PanelTopMenu.ScanFax.Length > 0) Then
                    sbMessage.Append(String.Format("<ScanFax>{0}</ScanFax>", ToSafeHtml(PanelTopMenu.ScanFax)))
                End If
                If (PanelTopMenu.SystemBox.Length > 0) Then
                    sbMessage.Append(String.Format("<SystemBox>{0}</SystemBox>", ToSafeHtml(PanelTopMenu.SystemBox)))
                End If
                If (PanelTopMenu.CopyProgramId.Length > 0) Then
                    sbMessage.Append(String.Format("<CopyProgramId>{0}</CopyProgramId>", ToSafeHtml(PanelTopMenu.CopyProgramId)))
                End If
                If (PanelTopMenu.CopyProgramIconId.Length > 0) Then
                    sbMessage.Append(String.Format("<CopyProgramIconId>{0}</CopyProgramIconId>", ToSafeHtml(PanelTopMenu.CopyProgramIconId)))
                End If
                If (PanelTopMenu.ScanFaxProgramId.Length > 0) Then
                    sbMessage.Append(String.Format("<ScanFaxProgramId>{0}</ScanFaxProgramId>", ToSafeHtml(PanelTopMenu.ScanFaxProgramId)))
                End If
                If (PanelTopMenu.ScanFaxProgramIconId.Length > 0) Then
                    sbMessage.Append(String.Format("<ScanFaxProgramIconId>{0}</ScanFaxProgramIconId>", ToSafeHtml(PanelTopMenu.ScanFaxProgramIconId)))
                End If
                If (PanelTopMenu.OpenapiAppliName.Length > 0) Then
                    sbMessage.Append(String.Format("<OpenapiAppliName>{0}</OpenapiAppliName>", ToSafeHtml(PanelTopMenu.OpenapiAppliName)))
                End If
                If (PanelTopMenu.OpenapiAppliListIconId.Length > 0) Then
                    sbMessage.Append(String.Format("<OpenapiAppliListIconId>{0}</OpenapiAppliListIconId>", ToSafeHtml(PanelTopMenu.OpenapiAppliListIconId)))
                End If
                If (PanelTopMenu.OpenapiAppGroupId.Length > 0) Then
                    sbMessage.Append(String.Format("<OpenapiAppGroupId>{0}</OpenapiAppGroupId>", ToSafeHtml(PanelTopMenu.OpenapiAppGroupId)))
                End If
                sbMessage.Append("</PanelTopMenuList>")
            Next
            ' Items appear in the enumeration order of PanelTopMenuList.
            sbMessage.Append("</PanelTopMenu>")

            Return sbMessage.ToString()
        End Function


#End Region

#Region "GetPermanentSettingPowerMessage"
        ''' <summary>
        ''' Power関連情報のbody部を生成
        ''' </summary>
        ''' <param name="Power">Power関連情報</param>
        ''' <param name="MessageNamespace">Messageメッセージのバージョンを表す文字列</param>
        ''' <returns>Power関連情報のBody部分</returns>
        Public Shared Function GetPermanentSettingPowerMessage(ByVal Power As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CPower, ByVal MessageNamespace As String) As String
            Dim sbMessage As New System.Text.StringBuilder
            'Power関連情報付加
            sbMessage.Append("<Power>")
            'LowPower設定
            sbMessage.Append(String.Format("<LowPower><Value>{0}</Value></LowPower>", Power.LowPower.Value))
            'Sleep mode
            sbMessage.Append("<SleepMode>")
            ' SleepMode Enable is lowercased, whereas AutoPowerOff Enable below is written
            ' unchanged.
            sbMessage.Append(String.Format("<Enable>{0}</Enable>", Power.SleepMode.Enable.ToLower))
            sbMessage.Append(String.Format("<Value>{0}</Value>", Power.SleepMode.Value))
            sbMessage.Append("</SleepMode>")
            'DeepSleep
            sbMessage.Append("<DeepSleep>")
            ' Only ExtendedEnable is sent inside DeepSleep.
            sbMessage.Append(String.Format("<ExtendedEnable>{0}</ExtendedEnable>", Power.DeepSleep.ExtendedEnable))
            sbMessage.Append("</DeepSleep>")
            ' SavePowerKey sits directly under Power, between DeepSleep and AutoPowerOff.
            sbMessage.Append(String.Format("<SavePowerKey>{0}</SavePowerKey>", Power.SavePowerKey))
            'Auto Power Off
            sbMessage.Append("<AutoPowerOff>")
            sbMessage.Append(String.Format("<Enable>{0}</Enable>", Power.AutoPowerOff.Enable))
            sbMessage.Append("<Time>")
            ' The auto power-off time is split into separate Hour and Minute elements inside Time,
            ' each formatted from its own member.
            sbMessage.Append(String.Format("<Hour>{0}</Hour>", Power.AutoPowerOff.Time.Hour))
            sbMessage.Append(String.Format("<Minute>{0}</Minute>", Power.AutoPowerOff.Time.Minute))
            sbMessage.Append("</Time>")
            sbMessage.Append("</AutoPowerOff>")
            'ファクス/スキャン省エネルギー
            sbMessage.Append(String.Format("<FaxScanPowerSave>{0}</FaxScanPowerSave>", Power.FaxScanPowerSave))
            '静電センサー
            If (String.IsNullOrEmpty(Power.ElectrostaticSensor) <> True) Then
                ' ElectrostaticSensor is written only when it is neither Nothing nor empty, so
                ' either case omits the element entirely; when it is present, the value is
                ' inserted as it stands.
                sbMessage.Append(String.Format("<ElectrostaticSensor>{0}</ElectrostaticSensor>", Power.ElectrostaticSensor))
            End If
            sbMessage.Append("</Power>")
            ' The Power fragment is returned alone, and the other values in it (LowPower,
            ' FaxScanPowerSave and the rest) are likewise formatted without escaping.
            Return sbMessage.ToString()
        End Function
#End Region


    End Class

End Namespace
