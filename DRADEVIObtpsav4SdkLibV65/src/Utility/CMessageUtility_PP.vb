' Builds the XML fragments sent when registering permanent device settings: fax, administrator,
' system, panel, Open API application lists and groups, panel top menu, and power. Each shared
' function reads one settings object, appends elements to a StringBuilder in a fixed order and
' returns the text, so the order of the appends is the order of the output. No function keeps
' state, so calls are independent and can be made in any order. Free-text values pass through
' ToSafeHtml, while flags, numbers and enum-like values are written unchanged or only lowercased.
' Optional elements are added or left out by tests on the data itself or on caller flags such as
' IsMonochrome and PanelSize.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter

Namespace Utility
    Partial Public Class CMessageUtility
#Region "GetPermanentSettingMessage"
        ''' <summary>
        ''' 登録項目において、Fax設定登録のリクエストメッセージを作成します。
        ''' </summary>
        ''' <param name="PermanentFax">Fax設定</param>
        ''' <param name="MessageNamespace">メッセージ関数から利用している場合の提供元のネームスペース</param>
        ''' <param name="IsMonochrome">モノクロ機か否か</param>
        ''' <returns>登録の際に利用するXMLの＜Fax＞要素</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingFaxMessage(ByVal PermanentFax As CPermanentFax, ByVal MessageNamespace As String, ByVal IsMonochrome As Boolean) As String
            ' Every nested object of PermanentFax that is read unconditionally below must be
            ' non-Nothing: FaxID, Information, FaxSender with its list, CircuitParameter,
            ' FunctionInfo, Forwarding and MultiLinesSetting with its parts. SendReceiveMode and
            ' SendAuthPassword are read only on the branches that emit them.
            Dim Message As New StringBuilder

            Message.Append("<Fax>")
            ' Only the free-text Name is passed through ToSafeHtml. The ID and the four
            ' Information values are inserted exactly as they are stored.
            Message.Append(String.Format("<FaxID><ID>{0}</ID><Name>{1}</Name></FaxID>", PermanentFax.FaxID.ID, ToSafeHtml(PermanentFax.FaxID.Name)))
            Message.Append(String.Format("<Information><Tti>{0}</Tti><FontHeight>{1}</FontHeight><PrintReceiversName>{2}</PrintReceiversName><Rti>{3}</Rti></Information>", PermanentFax.Information.Tti, PermanentFax.Information.FontHeight, PermanentFax.Information.PrintReceiversName, PermanentFax.Information.Rti))
            Message.Append(String.Format("<ReceiveInfoApportion>{0}</ReceiveInfoApportion>", PermanentFax.ReceiveInfoApportion))
            Message.Append(String.Format("<SenderInfoApportion>{0}</SenderInfoApportion>", PermanentFax.SenderInfoApportion))
            Message.Append("<FaxSender>")
            Message.Append(String.Format("<Default>{0}</Default>", ToSafeHtml(PermanentFax.FaxSender.DefaultVal)))
            Message.Append(String.Format("<Default2>{0}</Default2>", ToSafeHtml(PermanentFax.FaxSender.Default2)))
            Message.Append(String.Format("<Default3>{0}</Default3>", ToSafeHtml(PermanentFax.FaxSender.Default3)))
            Message.Append(String.Format("<Default4>{0}</Default4>", ToSafeHtml(PermanentFax.FaxSender.Default4)))
            Message.Append("<FaxSenderInfoList>")
            ' ArraySize is taken from the same Count that bounds the loop below, so it always
            ' equals the number of FaxSenderInfo entries written. An empty list produces ArraySize
            ' 0 and an empty FaxSenderInfoList element.
            Message.Append(String.Format("<ArraySize>{0}</ArraySize>", PermanentFax.FaxSender.FaxSenderInfoList.Count))

            Dim index As Integer

            For index = 0 To PermanentFax.FaxSender.FaxSenderInfoList.Count - 1
                Message.Append("<FaxSenderInfo>")
                ' The written Index is one-based: the list item at position 2 is sent with Index
                ' 3.
                Message.Append(String.Format("<Index>{0}</Index>", index + 1))
                ' Entry is lowercased before it is escaped, so an upper-case value such as "TRUE"
                ' is sent as "true". Calling ToLower needs a non-Nothing Entry.
                Message.Append(String.Format("<Entry>{0}</Entry>", ToSafeHtml(PermanentFax.FaxSender.FaxSenderInfoList(index).Entry.ToLower)))
                Message.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(PermanentFax.FaxSender.FaxSenderInfoList(index).Name)))
                Message.Append("</FaxSenderInfo>")
            Next

            Message.Append("</FaxSenderInfoList>")
            Message.Append("</FaxSender>")
            Message.Append("<CircuitParameter>")
            Message.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.CircuitParameter.DialType))
            Message.Append(String.Format("<ReceiveType>{0}</ReceiveType>", PermanentFax.CircuitParameter.ReceiveType))
            Message.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.CircuitParameter.NumberOfReceive))
            Message.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.CircuitParameter.TimeOfReceive))
            Message.Append(String.Format("<NumberOfReDial>{0}</NumberOfReDial>", PermanentFax.CircuitParameter.NumberOfReDial))
            Message.Append(String.Format("<IntervalOfReDial>{0}</IntervalOfReDial>", PermanentFax.CircuitParameter.IntervalOfReDial))
            ' Sound, AutoCircuitChange and AnsweringDevice are lowercased. The other circuit
            ' values, including CallTime and the monitor volumes, are written exactly as stored.
            Message.Append(String.Format("<OuterTelephone><Sound>{0}</Sound><CallTime>{1}</CallTime></OuterTelephone>", PermanentFax.CircuitParameter.OuterTelephone.Sound.ToLower, PermanentFax.CircuitParameter.OuterTelephone.CallTime))
            Message.Append(String.Format("<AutoCircuitChange>{0}</AutoCircuitChange>", PermanentFax.CircuitParameter.AutoCircuitChange.ToLower))
            Message.Append(String.Format("<TelFaxVoiceCheck>{0}</TelFaxVoiceCheck>", PermanentFax.CircuitParameter.TelFaxVoiceCheck))
            Message.Append(String.Format("<AnsweringDevice>{0}</AnsweringDevice>", PermanentFax.CircuitParameter.AnsweringDevice.ToLower))
            Message.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable><ReceiveVolume>{1}</ReceiveVolume><SendVolume>{2}</SendVolume></CircuitMonitorSound>", PermanentFax.CircuitParameter.CircuitMonitorSound.Enable,
                                          PermanentFax.CircuitParameter.CircuitMonitorSound.ReceiveVolume, PermanentFax.CircuitParameter.CircuitMonitorSound.SendVolume))
            Message.Append(String.Format("<ExternalPhoneSeparation>{0}</ExternalPhoneSeparation>", PermanentFax.CircuitParameter.ExternalPhoneSeparation))
            Message.Append(String.Format("<ManualReceptionV34>{0}</ManualReceptionV34>", PermanentFax.CircuitParameter.ManualReceptionV34))
            Message.Append(String.Format("<RingPattern>{0}</RingPattern>", PermanentFax.CircuitParameter.RingPattern))
            Message.Append("</CircuitParameter>")
            ' SendReceiveMode is emitted only when IsMonochrome is False. On a monochrome device
            ' the object is never read, so it may be Nothing there.
            If IsMonochrome = False Then
                Message.Append("<SendReceiveMode>")
                Message.Append(String.Format("<ReceivePrintPermission>{0}</ReceivePrintPermission>", PermanentFax.SendReceiveMode.ReceivePrintPermission))
                Message.Append("</SendReceiveMode>")
            End If
            Message.Append("<Function>")
            Message.Append(String.Format("<InputTwiceSend>{0}</InputTwiceSend>", PermanentFax.FunctionInfo.InputTwiceSend))
            Message.Append(String.Format("<InputTwiceRegistration>{0}</InputTwiceRegistration>", PermanentFax.FunctionInfo.InputTwiceRegistration))
            Message.Append(String.Format("<DisplayDestinationCheck>{0}</DisplayDestinationCheck>", PermanentFax.FunctionInfo.DisplayDestinationCheck))
            ' The serialized CSendAuthPassword is inserted inside the Function element only when
            ' IsDisplayDestinationCheck is true. CXmlSerializeUtility produces it under the
            ' caller's MessageNamespace, and the result is appended verbatim, with no escaping.
            If PermanentFax.FunctionInfo.IsDisplayDestinationCheck Then
                Dim SendAuthPasswordXml As String =
                    CXmlSerializeUtility.GetSerializedXml(
                        PermanentFax.FunctionInfo.SendAuthPassword,
                        GetType(Parameter.CSendAuthPassword),
                        MessageNamespace)
                Message.Append(SendAuthPasswordXml)
            End If
            Message.Append("</Function>")
            Message.Append("<Forwarding>")
            Message.Append(String.Format("<LineType>{0}</LineType>", PermanentFax.Forwarding.LineType))
            ' When Condition is "None", Forwarding holds only LineType and Condition. Otherwise
            ' Kind is added, followed by To for "Direct" or TargetNo for "Abbr" and "Group"; any
            ' other Kind adds neither. Condition is always the last child. All of these tests are
            ' exact, case-sensitive string comparisons.
            If PermanentFax.Forwarding.Condition <> "None" Then
                Message.Append(String.Format("<Kind>{0}</Kind>", PermanentFax.Forwarding.Kind))
                If PermanentFax.Forwarding.Kind = "Direct" Then
                    Message.Append(String.Format("<To>{0}</To>", PermanentFax.Forwarding.ToInfo))
                ElseIf PermanentFax.Forwarding.Kind = "Abbr" Or PermanentFax.Forwarding.Kind = "Group" Then
                    Message.Append(String.Format("<TargetNo>{0}</TargetNo>", PermanentFax.Forwarding.TargetNo))
                End If
            End If
            Message.Append(String.Format("<Condition>{0}</Condition>", PermanentFax.Forwarding.Condition))
            Message.Append("</Forwarding>")

            Message.Append("<MultiLinesSetting>")
            Message.Append("<CircuitParameter>")
            Message.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter.DialType))
            Message.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter.NumberOfReceive))
            Message.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter.TimeOfReceive))
            ' The main multi-line CircuitParameter writes Enable as stored. CircuitParameter3 and
            ' CircuitParameter4 below instead turn IsEnable_OnOff into the literal "On" or "Off".
            Message.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", PermanentFax.MultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable))
            Message.Append(String.Format("<RingPattern>{0}</RingPattern>", PermanentFax.MultiLinesSetting.CircuitParameter.RingPattern))
            Message.Append("</CircuitParameter>")
            Message.Append("<CircuitParameter3>")
            Message.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter3.DialType))
            Message.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter3.NumberOfReceive))
            Message.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter3.TimeOfReceive))
            If PermanentFax.MultiLinesSetting.CircuitParameter3.CircuitMonitorSound.IsEnable_OnOff Then
                Message.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "On"))
            Else
                Message.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "Off"))
            End If
            Message.Append(String.Format("<RingPattern>{0}</RingPattern>", PermanentFax.MultiLinesSetting.CircuitParameter3.RingPattern))
            Message.Append("</CircuitParameter3>")
            Message.Append("<CircuitParameter4>")
            Message.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter4.DialType))
            Message.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter4.NumberOfReceive))
            Message.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter4.TimeOfReceive))
            If PermanentFax.MultiLinesSetting.CircuitParameter4.CircuitMonitorSound.IsEnable_OnOff Then
                Message.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "On"))
            Else
                Message.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "Off"))
            End If
            Message.Append(String.Format("<RingPattern>{0}</RingPattern>", PermanentFax.MultiLinesSetting.CircuitParameter4.RingPattern))
            Message.Append("</CircuitParameter4>")
            Message.Append("<Function>")
            Message.Append(String.Format("<PcFaxSetting>{0}</PcFaxSetting>", PermanentFax.MultiLinesSetting.MultiLinesFunction.PcFaxSetting))
            ' PcFaxSetting3 and PcFaxSetting4 are always sent as "None", whatever the settings
            ' object holds.
            Message.Append(String.Format("<PcFaxSetting3>{0}</PcFaxSetting3>", "None"))
            Message.Append(String.Format("<PcFaxSetting4>{0}</PcFaxSetting4>", "None"))
            ' NumberDisplay is sent lowercased. NumberDisplay3 and NumberDisplay4 below are
            ' derived from the same value, so all three always agree.
            Message.Append(String.Format("<NumberDisplay>{0}</NumberDisplay>", PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay.ToLower))
            ' Boolean.Parse accepts only "true" or "false", in any case and with surrounding white
            ' space. For example, "True" yields NumberDisplay3 "On" and "FALSE" yields "Off". Any
            ' other text throws FormatException, and Nothing throws ArgumentNullException.
            If Boolean.Parse(PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay) Then
                Message.Append(String.Format("<NumberDisplay3>{0}</NumberDisplay3>", "On"))
            Else
                Message.Append(String.Format("<NumberDisplay3>{0}</NumberDisplay3>", "Off"))
            End If
            If Boolean.Parse(PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay) Then
                Message.Append(String.Format("<NumberDisplay4>{0}</NumberDisplay4>", "On"))
            Else
                Message.Append(String.Format("<NumberDisplay4>{0}</NumberDisplay4>", "Off"))
            End If
            Message.Append("</Function>")
            Message.Append("<LineSetting>")
            Message.Append(String.Format("<Line2Setting>{0}</Line2Setting>", PermanentFax.MultiLinesSetting.LineSetting.Line2Setting))
            Message.Append(String.Format("<Line3Setting>{0}</Line3Setting>", PermanentFax.MultiLinesSetting.LineSetting.Line3Setting))
            Message.Append(String.Format("<Line4Setting>{0}</Line4Setting>", PermanentFax.MultiLinesSetting.LineSetting.Line4Setting))
            Message.Append("</LineSetting>")
            ' The three multi-line fax IDs are written unescaped, unlike FaxID.Name at the top.
            Message.Append(String.Format("<MultiLinesFaxID>{0}</MultiLinesFaxID>", PermanentFax.MultiLinesSetting.MultiLinesFaxID))
            Message.Append(String.Format("<MultiLinesFaxID3>{0}</MultiLinesFaxID3>", PermanentFax.MultiLinesSetting.MultiLinesFaxID3))
            Message.Append(String.Format("<MultiLinesFaxID4>{0}</MultiLinesFaxID4>", PermanentFax.MultiLinesSetting.MultiLinesFaxID4))
            Message.Append("</MultiLinesSetting>")

            'Fax送信回線
            Message.Append(String.Format("<FaxSendCircuitSetting>{0}</FaxSendCircuitSetting>", PermanentFax.FaxSendCircuitSetting))
            Message.Append("</Fax>")
            Return Message.ToString

        End Function

        ''' <summary>
        ''' 登録項目において、管理者設定登録のリクエストメッセージを作成します。
        ''' </summary>
        ''' <param name="Admin">登録対象情報</param>
        ''' <param name="MessageNamespace">メッセージ関数から利用している場合の提供元のネームスペース</param>
        ''' <param name="isSSL">SSL通信かを判定するための変数</param>
        ''' <returns>登録の際に利用するXMLの＜Admin＞要素</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingAdminMessage(ByVal Admin As CAdmin, ByVal MessageNamespace As String, ByVal isSSL As Boolean) As String

            ' The three administrator fields are always written, even when empty, and each is
            ' escaped because it is free text.
            Dim Message As New StringBuilder

            Message.Append("<Admin>")
            Message.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(Admin.Name)))
            Message.Append(String.Format("<InternalTelephone>{0}</InternalTelephone>", ToSafeHtml(Admin.InternalTelephone)))
            Message.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(Admin.Address)))
            Message.Append("</Admin>")

            Return Message.ToString

        End Function

        ''' <summary>
        ''' 登録項目において、SystemPermanentの設定登録リクエストメッセージを作成します。
        ''' </summary>
        ''' <param name="SystemPermanentSetting">登録対象情報</param>
        ''' <param name="MessageNamespace">メッセージ関数から利用している場合の提供元のネームスペース</param>
        ''' <returns>登録時に使うXMLの＜System＞要素</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingSystemMessage(ByVal SystemPermanentSetting As CSystemPermanentSetting, ByVal MessageNamespace As String) As String

            ' Of the system settings, only the device Name and Address under DeviceNameAddrSetting
            ' are sent.
            Dim Message As New StringBuilder

            Message.Append("<System>")
            Message.Append("<DeviceNameAddrSetting>")
            Message.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Name)))
            Message.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Address)))
            Message.Append("</DeviceNameAddrSetting>")
            Message.Append("</System>")

            Return Message.ToString

        End Function

        ''' <summary>
        ''' 登録項目においてパネル設定の登録のリクエストメッセージを作成します。
        ''' </summary>
        ''' <param name="PanelPermanentSetting">登録対象情報</param>
        ''' <param name="MessageNamespace">メッセージ関数から利用している場合の提供元のネームスペース</param>
        ''' <returns>登録時に利用するXMLの＜Panel＞要素</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingPanelMessage(ByVal PanelPermanentSetting As CPanel, ByVal MessageNamespace As String, ByVal PanelSize As Double) As String

            ' Number holds the highest softkey position to write, not the count, because the loop
            ' below includes its upper bound.
            Dim Number As Integer = 0
            Dim SofyKey As CSoftKey

            Dim Message As New StringBuilder

            Message.Append("<Panel>")
            Message.Append("<ApplicationKey>")
            Message.Append(String.Format("<Key1>{0}</Key1>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key1)))
            ' ApplicationId1 follows Key1 only when the key is exactly "OpenapiAppliAndIws". For
            ' any other key the id is left out even if it is set. Keys 2 to 4 and each softkey
            ' follow the same rule.
            If PanelPermanentSetting.ApplicationKey.Key1 = "OpenapiAppliAndIws" Then
                Message.Append(String.Format("<ApplicationId1>{0}</ApplicationId1>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId1)))
            End If
            Message.Append(String.Format("<Key2>{0}</Key2>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key2)))
            If PanelPermanentSetting.ApplicationKey.Key2 = "OpenapiAppliAndIws" Then
                Message.Append(String.Format("<ApplicationId2>{0}</ApplicationId2>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId2)))
            End If
            Message.Append(String.Format("<Key3>{0}</Key3>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key3)))
            If PanelPermanentSetting.ApplicationKey.Key3 = "OpenapiAppliAndIws" Then
                Message.Append(String.Format("<ApplicationId3>{0}</ApplicationId3>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId3)))
            End If
            Message.Append(String.Format("<Key4>{0}</Key4>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key4)))
            If PanelPermanentSetting.ApplicationKey.Key4 = "OpenapiAppliAndIws" Then
                Message.Append(String.Format("<ApplicationId4>{0}</ApplicationId4>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId4)))
            End If
            Message.Append("</ApplicationKey>")
            Message.Append("<SoftKeySetting>")
            Message.Append(String.Format("<SlideMenu>{0}</SlideMenu>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.SlideMenu)))
            Message.Append(String.Format("<Tenkey>{0}</Tenkey>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.Tenkey)))
            Message.Append(String.Format("<ZoomDisplay>{0}</ZoomDisplay>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.ZoomDisplay)))
            Message.Append(String.Format("<SlideMenuTheme>{0}</SlideMenuTheme>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.SlideMenuTheme)))
            Message.Append(String.Format("<SoftkeyList>"))
            ' The comparison is exact: only a PanelSize of exactly 10.1 selects six softkeys at
            ' positions 0 to 5. Any other value, such as 7.0 or 10.0, selects five at positions 0
            ' to 4. SoftkeyList must hold at least that many entries for the indexer to succeed,
            ' and any extra entries are not sent.
            If PanelSize.Equals(10.1) = True Then
                Number = 5
            Else
                Number = 4
            End If
            ' ArraySize is Number + 1 because the loop runs from 0 to Number inclusive. For
            ' example, Number 5 gives ArraySize 6 and six Softkey elements.
            Message.Append(String.Format("<ArraySize>{0}</ArraySize>", Number + 1))

            For num As Integer = 0 To Number
                SofyKey = PanelPermanentSetting.SoftKeySetting.SoftkeyList(num)
                Message.Append(String.Format("<Softkey>"))
                Message.Append(String.Format("<Key>{0}</Key>", ToSafeHtml(SofyKey.Key)))
                If SofyKey.Key = "OpenapiAppliAndIws" Then
                    Message.Append(String.Format("<ApplicationId>{0}</ApplicationId>", ToSafeHtml(SofyKey.ApplicationId)))
                End If
                ' Index is copied from the softkey object, not from the loop counter, so the
                ' written indexes depend on what the caller stored.
                Message.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(SofyKey.Index)))
                Message.Append(String.Format("</Softkey>"))
            Next
            Message.Append(String.Format("</SoftkeyList>"))
            Message.Append("</SoftKeySetting>")
            Message.Append("</Panel>")

            Return Message.ToString

        End Function

        ''' <summary>
        ''' 登録項目においてOpenapiAppListの設定を登録します。
        ''' </summary>
        ''' <param name="OpenapiAppList">登録対象の情報</param>
        ''' <param name="MessageNamespace">メッセージ関数から利用している場合の提供元のネームスペース</param>
        ''' <returns>登録時に利用するXMLの＜OpenapiAppList＞要素</returns>
        ''' <remarks></remarks>
        Public Shared Function GetOpenapiAppList(ByVal OpenapiAppList As COpenapiAppList, ByVal MessageNamespace As String) As String
            Dim Message As New StringBuilder

            Message.Append("<OpenapiAppList>")

            ' Unlike the other lists in this file, this one writes no ArraySize element, only one
            ' AppListName per application in enumeration order. An empty collection yields just
            ' the open and close tags.
            For Each ApplistName As COpenapiApp In OpenapiAppList
                Message.Append(String.Format("<AppListName>{0}</AppListName>", ToSafeHtml(ApplistName.AppListName)))
            Next
            Message.Append("</OpenapiAppList>")

            Return Message.ToString
        End Function

        ''' <summary>
        ''' Writes OpenapiAppGroupList with an ArraySize equal to the collection Count, followed by
        ''' one OpenapiAppGroup per item in enumeration order.
        ''' </summary>
        Public Shared Function GetOpenapiAppGroup(ByVal OpenapiAppGroupList As COpenapiAppGroupList, ByVal MessageNamespace As String) As String
            Dim Message As New StringBuilder

            Message.Append("<OpenapiAppGroupList>")
            Message.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(OpenapiAppGroupList.Count.ToString)))

            For Each Item As COpenapiAppGroup In OpenapiAppGroupList
                Message.Append("<OpenapiAppGroup>")
                Message.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(Item.Index)))
                ' AutoAllocate is always sent as "Off"; no value from the group object is
                ' consulted.
                Message.Append(String.Format("<AutoAllocate>{0}</AutoAllocate>", ToSafeHtml("Off")))
                Message.Append(String.Format("<IconRegistration>{0}</IconRegistration>", ToSafeHtml(Item.IconRegistration)))
                Message.Append(String.Format("<Enable>{0}</Enable>", ToSafeHtml(Item.Enable)))
                Message.Append(String.Format("<GroupName>{0}</GroupName>", ToSafeHtml(Item.GroupName)))
                Message.Append("</OpenapiAppGroup>")
            Next
            Message.Append("</OpenapiAppGroupList>")

            Return Message.ToString
        End Function

        ''' <summary>
        ''' Writes one GroupAffiliationApp per item, pairing an AppId with an AppGroupIndex,
        ''' preceded by the item count as ArraySize.
        ''' </summary>
        Public Shared Function GetGroupAffiliationAppList(ByVal GroupAffiliationAppList As CGroupAffiliationAppList, ByVal MessageNamespace As String) As String

            Dim Message As New StringBuilder

            Message.Append("<GroupAffiliationAppList>")
            Message.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(GroupAffiliationAppList.Count.ToString)))

            For Each Item As CGroupAffiliationApp In GroupAffiliationAppList
                Message.Append("<GroupAffiliationApp>")
                Message.Append(String.Format("<AppId>{0}</AppId>", ToSafeHtml(Item.AppId)))
                Message.Append(String.Format("<AppGroupIndex>{0}</AppGroupIndex>", ToSafeHtml(Item.AppGroupIndex)))
                Message.Append("</GroupAffiliationApp>")
            Next
            Message.Append("</GroupAffiliationAppList>")

            Return Message.ToString

        End Function
        ''' <summary>
        ''' PanelTopMenuSettingの登録項目において登録のリクエストメッセージを作成します。
        ''' </summary>
        ''' <param name="PanelTopMenuList">登録対象情報</param>
        ''' <param name="MessageNamespace">メッセージ関数から利用している場合の提供元のネームスペース</param>
        ''' <returns>登録時に使われるXMLの＜PanelTopMenu＞要素</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingPanelTopMenuList(ByVal PanelTopMenuList As CPanelTopMenuList, ByVal MessageNamespace As String) As String

            Dim Message As New StringBuilder

            Message.Append("<PanelTopMenu>")
            Message.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(PanelTopMenuList.Count.ToString)))

            ' Each menu entry is wrapped in a PanelTopMenuList element inside the outer
            ' PanelTopMenu element. Index and SelectFunction are always written for each entry.
            For Each Item As CPanelTopMenu In PanelTopMenuList
                Message.Append("<PanelTopMenuList>")
                Message.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(Item.Index)))
                Message.Append(String.Format("<SelectFunction>{0}</SelectFunction>", ToSafeHtml(Item.SelectFunction)))
                ' Each optional field is written only when its length is greater than zero, so an
                ' empty string drops the element. Reading Length needs every one of these fields
                ' to be a non-Nothing string.
                If Item.Application.Length > 0 Then
                    Message.Append(String.Format("<Application>{0}</Application>", ToSafeHtml(Item.Application)))
                End If
                If Item.CopySetting.Length > 0 Then
                    Message.Append(String.Format("<Copy>{0}</Copy>", ToSafeHtml(Item.CopySetting)))
                End If
                If Item.ScanFax.Length > 0 Then
                    Message.Append(String.Format("<ScanFax>{0}</ScanFax>", ToSafeHtml(Item.ScanFax)))
                End If
                If Item.SystemBox.Length > 0 Then
                    Message.Append(String.Format("<SystemBox>{0}</SystemBox>", ToSafeHtml(Item.SystemBox)))
                End If
                If Item.CopyProgramId.Length > 0 Then
                    Message.Append(String.Format("<CopyProgramId>{0}</CopyProgramId>", ToSafeHtml(Item.CopyProgramId)))
                End If
                If Item.CopyProgramIconId.Length > 0 Then
                    Message.Append(String.Format("<CopyProgramIconId>{0}</CopyProgramIconId>", ToSafeHtml(Item.CopyProgramIconId)))
                End If
                If Item.ScanFaxProgramId.Length > 0 Then
                    Message.Append(String.Format("<ScanFaxProgramId>{0}</ScanFaxProgramId>", ToSafeHtml(Item.ScanFaxProgramId)))
                End If
                If Item.ScanFaxProgramIconId.Length > 0 Then
                    Message.Append(String.Format("<ScanFaxProgramIconId>{0}</ScanFaxProgramIconId>", ToSafeHtml(Item.ScanFaxProgramIconId)))
                End If
                If Item.OpenapiAppliName.Length > 0 Then
                    Message.Append(String.Format("<OpenapiAppliName>{0}</OpenapiAppliName>", ToSafeHtml(Item.OpenapiAppliName)))
                End If
                If Item.OpenapiAppliListIconId.Length > 0 Then
                    Message.Append(String.Format("<OpenapiAppliListIconId>{0}</OpenapiAppliListIconId>", ToSafeHtml(Item.OpenapiAppliListIconId)))
                End If
                If Item.OpenapiAppGroupId.Length > 0 Then
                    Message.Append(String.Format("<OpenapiAppGroupId>{0}</OpenapiAppGroupId>", ToSafeHtml(Item.OpenapiAppGroupId)))
                End If
                Message.Append("</PanelTopMenuList>")
            Next
            Message.Append("</PanelTopMenu>")

            Return Message.ToString
        End Function

        ''' <summary>
        ''' 登録項目において、Power設定の登録のリクエストメッセージを作成します。
        ''' </summary>
        ''' <param name="Power">登録対象情報</param>
        ''' <param name="MessageNamespace">メッセージ関数から利用している場合の提供元のネームスペース</param>
        ''' <returns>登録の際に利用するXMLの＜Power＞要素</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingPowerMessage(ByVal Power As CPower, ByVal MessageNamespace As String) As String

            Dim Message As New StringBuilder

            Message.Append("<Power>")
            ' Power values are written without escaping.
            Message.Append(String.Format("<LowPower><Value>{0}</Value></LowPower>", Power.LowPower.Value))
            Message.Append("<SleepMode>")
            ' SleepMode Enable is lowercased, but AutoPowerOff Enable and DeepSleep ExtendedEnable
            ' are sent exactly as stored.
            Message.Append(String.Format("<Enable>{0}</Enable>", Power.SleepMode.Enable.ToLower))
            Message.Append(String.Format("<Value>{0}</Value>", Power.SleepMode.Value))
            Message.Append("</SleepMode>")
            Message.Append("<DeepSleep>")
            Message.Append(String.Format("<ExtendedEnable>{0}</ExtendedEnable>", Power.DeepSleep.ExtendedEnable))
            Message.Append("</DeepSleep>")
            Message.Append(String.Format("<SavePowerKey>{0}</SavePowerKey>", Power.SavePowerKey))
            Message.Append("<AutoPowerOff>")
            Message.Append(String.Format("<Enable>{0}</Enable>", Power.AutoPowerOff.Enable))
            Message.Append("<Time>")
            ' Hour and Minute are written as two separate elements in their stored form, with no
            ' padding or range check.
            Message.Append(String.Format("<Hour>{0}</Hour>", Power.AutoPowerOff.Time.Hour))
            Message.Append(String.Format("<Minute>{0}</Minute>", Power.AutoPowerOff.Time.Minute))
            Message.Append("</Time>")
            Message.Append("</AutoPowerOff>")
            Message.Append(String.Format("<FaxScanPowerSave>{0}</FaxScanPowerSave>", Power.FaxScanPowerSave))
            ' ElectrostaticSensor is left out entirely when it is Nothing or empty, rather than
            ' being sent as an empty element.
            If Not String.IsNullOrEmpty(Power.ElectrostaticSensor) Then
                Message.Append(String.Format("<ElectrostaticSensor>{0}</ElectrostaticSensor>", Power.ElectrostaticSensor))
            End If
            Message.Append("</Power>")

            Return Message.ToString

        End Function
#End Region
    End Class
End Namespace
