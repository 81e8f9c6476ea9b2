' Builds the XML fragments for device request messages and reads two kinds of reply. The fragments
' cover working days, fax, admin, system, power, user and device authentication, track and network
' settings. Working-day, fax, admin, system and power fragments are built by hand with a
' StringBuilder, and only free-text fields pass through ToSafeHtml. The auth and track methods
' instead take the object returned by Copy(), set to Nothing the members the message must leave
' out, and serialize it with CXmlSerializeUtility.GetSerializedXml. The serialized string is then
' patched, for example by inserting ArraySize elements or stripping wrapper tags. These
' serializing methods catch every exception and return an empty string or Nothing, while the
' hand-built ones let exceptions reach the caller.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter

Namespace Utility
    Partial Public Class CMessageUtility
        ''' <summary>
        ''' Writes an ArraySize equal to the collection count, then one WorkingDay per item in
        ''' enumeration order. Seven days give &lt;ArraySize&gt;7&lt;/ArraySize&gt; followed by
        ''' seven WorkingDay elements. Day is written unescaped, and there is no Try here, so a
        ''' Nothing collection throws to the caller.
        ''' </summary>
        Public Shared Function GetWorkingDaySettingListMessage(ByVal WorkingDaySettingCollection As CWorkingDaySettingCollection, _
                                                               ByVal MessageNamespace As String) As String
            Dim result As New StringBuilder()
            result.Append("<WorkingDaySettingList>")

            result.Append(String.Format("<ArraySize>{0}</ArraySize>", WorkingDaySettingCollection.Count))

            For Each WrkDay As CWorkingDay In WorkingDaySettingCollection
                result.Append("<WorkingDay>")
                result.Append(String.Format("<Day>{0}</Day>", WrkDay.Day))
                ' Enable is a string, so ToLower turns "True" into "true", which is the lowercase
                ' boolean form used throughout these messages.
                result.Append(String.Format("<Enable>{0}</Enable>", WrkDay.Enable.ToLower))
                result.Append("</WorkingDay>")
            Next

            result.Append("</WorkingDaySettingList>")
            Return result.ToString
        End Function

        ''' <summary>
        ''' Emits the Fax element in a fixed order: FaxID, Information, FaxSender, CircuitParameter,
        ''' Forwarding, then MultiLinesSetting. Only the fax ID name and the sender names are
        ''' escaped; every other value is inserted as-is. A Nothing sub-object anywhere in the path
        ''' throws to the caller.
        ''' </summary>
        Public Shared Function GetPermanentSettingFaxMessage(ByVal PermanentFax As CPermanentFax, _
                                                             ByVal MessageNamespace As String) As String
            Dim result As New StringBuilder()

            result.Append("<Fax>")
            result.Append(String.Format("<FaxID><ID>{0}</ID><Name>{1}</Name></FaxID>", _
                                        PermanentFax.FaxID.ID, ToSafeHtml(PermanentFax.FaxID.Name)))
            result.Append(String.Format("<Information><Tti>{0}</Tti><PrintReceiversName>{1}</PrintReceiversName><Rti>{2}</Rti></Information>", _
                                        PermanentFax.Information.Tti, _
                                        PermanentFax.Information.PrintReceiversName, _
                                        PermanentFax.Information.Rti))
            'FaxSender
            result.Append("<FaxSender>")
            ' The element is named Default, but its value comes from the DefaultVal property.
            result.Append(String.Format("<Default>{0}</Default>", PermanentFax.FaxSender.DefaultVal))
            'FaxSenderInfoList
            result.Append("<FaxSenderInfoList>")
            result.Append(String.Format("<ArraySize>{0}</ArraySize>", _
                                        PermanentFax.FaxSender.FaxSenderInfoList.Count))
            ' Index is 1-based while the list is 0-based, so three senders get Index 1, 2 and 3.
            ' An empty list writes ArraySize 0 and no FaxSenderInfo elements.
            For i As Integer = 0 To PermanentFax.FaxSender.FaxSenderInfoList.Count - 1
                result.Append("<FaxSenderInfo>")
                result.Append(String.Format("<Index>{0}</Index>", i + 1))
                result.Append(String.Format("<Entry>{0}</Entry>", _
                                            PermanentFax.FaxSender.FaxSenderInfoList.Item(i).Entry.ToLower))
                result.Append(String.Format("<Name>{0}</Name>", _
                                            ToSafeHtml(PermanentFax.FaxSender.FaxSenderInfoList.Item(i).Name)))
                result.Append("</FaxSenderInfo>")
            Next
            result.Append("</FaxSenderInfoList>")
            result.Append("</FaxSender>")

            'CircuitParameter
            result.Append("<CircuitParameter>")
            ' Numeric and choice values such as DialType or NumberOfReDial are written raw; only
            ' flag-like strings such as Sound, AutoCircuitChange and AnsweringDevice are
            ' lowercased.
            result.Append(String.Format("<DialType>{0}</DialType>", _
                                        PermanentFax.CircuitParameter.DialType))
            result.Append(String.Format("<ReceiveType>{0}</ReceiveType>", _
                                        PermanentFax.CircuitParameter.ReceiveType))
            result.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", _
                                        PermanentFax.CircuitParameter.NumberOfReceive))
            result.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", _
                                        PermanentFax.CircuitParameter.TimeOfReceive))
            result.Append(String.Format("<NumberOfReDial>{0}</NumberOfReDial>", _
                                        PermanentFax.CircuitParameter.NumberOfReDial))
            result.Append(String.Format("<IntervalOfReDial>{0}</IntervalOfReDial>", _
                                        PermanentFax.CircuitParameter.IntervalOfReDial))
            result.Append(String.Format("<OuterTelephone><Sound>{0}</Sound><CallTime>{1}</CallTime></OuterTelephone>", _
                                        PermanentFax.CircuitParameter.OuterTelephone.Sound.ToLower, _
                                        PermanentFax.CircuitParameter.OuterTelephone.CallTime))
            result.Append(String.Format("<AutoCircuitChange>{0}</AutoCircuitChange>", _
                                        PermanentFax.CircuitParameter.AutoCircuitChange.ToLower))
            result.Append(String.Format("<AnsweringDevice>{0}</AnsweringDevice>", _
                                        PermanentFax.CircuitParameter.AnsweringDevice.ToLower))
            result.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable><Volume>{1}</Volume></CircuitMonitorSound>", _
                                        PermanentFax.CircuitParameter.CircuitMonitorSound.Enable.ToLower, _
                                        PermanentFax.CircuitParameter.CircuitMonitorSound.Volume))
            result.Append("</CircuitParameter>")

            'Forwarding
            result.Append("<Forwarding>")
            result.Append(String.Format("<LineType>{0}</LineType>", _
                                        PermanentFax.Forwarding.LineType))
            ' Kind and its target are written only when Condition is not "None". Direct writes To
            ' from ToInfo, Abbr or Group write TargetNo, and any other Kind writes Kind alone.
            ' With Condition "None" the output is just LineType followed by Condition.
            If Not PermanentFax.Forwarding.Condition = "None" Then
                result.Append(String.Format("<Kind>{0}</Kind>", _
                                            PermanentFax.Forwarding.Kind))
                If PermanentFax.Forwarding.Kind = "Direct" Then
                    result.Append(String.Format("<To>{0}</To>", _
                                                PermanentFax.Forwarding.ToInfo))
                ElseIf PermanentFax.Forwarding.Kind = "Abbr" Or PermanentFax.Forwarding.Kind = "Group" Then
                    result.Append(String.Format("<TargetNo>{0}</TargetNo>", _
                                                PermanentFax.Forwarding.TargetNo))
                End If
            End If
            ' Condition is always written, and always after any Kind and target elements.
            result.Append(String.Format("<Condition>{0}</Condition>", _
                                        PermanentFax.Forwarding.Condition))
            result.Append("</Forwarding>")

            ' The second-line block repeats only part of the main CircuitParameter: DialType,
            ' NumberOfReceive, TimeOfReceive and the monitor Enable flag, with no Volume.
            result.Append("<MultiLinesSetting>")
            result.Append("<CircuitParameter>")
            result.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter.DialType))
            result.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter.NumberOfReceive))
            result.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter.TimeOfReceive))
            result.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", PermanentFax.MultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable.ToLower))
            result.Append("</CircuitParameter>")
            result.Append("<Function>")
            result.Append(String.Format("<PcFaxSetting>{0}</PcFaxSetting>", PermanentFax.MultiLinesSetting.MultiLinesFunction.PcFaxSetting))
            result.Append(String.Format("<NumberDisplay>{0}</NumberDisplay>", PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay.ToLower))
            result.Append(String.Format("<NameDisplay>{0}</NameDisplay>", PermanentFax.MultiLinesSetting.MultiLinesFunction.NameDisplay.ToLower))
            result.Append("</Function>")
            result.Append(String.Format("<LineSetting><Line2Setting>{0}</Line2Setting></LineSetting>", PermanentFax.MultiLinesSetting.LineSetting.Line2Setting))
            result.Append(String.Format("<MultiLinesFaxID>{0}</MultiLinesFaxID>", PermanentFax.MultiLinesSetting.MultiLinesFaxID))
            result.Append("</MultiLinesSetting>")
            result.Append("</Fax>")
            Return result.ToString
        End Function

        ''' <summary>
        ''' Writes the three contact fields, each escaped with ToSafeHtml because they are free
        ''' text.
        ''' </summary>
        Public Shared Function GetPermanentSettingAdminMessage(ByVal Admin As CAdmin, _
                                                               ByVal MessageNamespace As String, _
                                                               ByVal isSSL As Boolean) As String
            Dim result As New StringBuilder()
            result.Append("<Admin>")
            result.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(Admin.Name)))
            result.Append(String.Format("<InternalTelephone>{0}</InternalTelephone>", ToSafeHtml(Admin.InternalTelephone)))
            result.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(Admin.Address)))
            result.Append("</Admin>")
            Return result.ToString
        End Function

        ''' <summary>
        ''' Wraps the device name and address, both escaped, inside System/DeviceNameAddrSetting.
        ''' </summary>
        Public Shared Function GetPermanentSettingSystemMessage(ByVal SystemPermanentSetting As CSystemPermanentSetting, _
                                                                ByVal MessageNamespace As String) As String
            Dim result As New StringBuilder()
            result.Append("<System>")
            result.Append("<DeviceNameAddrSetting>")
            result.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Name)))
            result.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Address)))
            result.Append("</DeviceNameAddrSetting>")
            result.Append("</System>")
            Return result.ToString
        End Function

        ''' <summary>
        ''' Only SleepMode.Enable is lowercased; the LowPower value, the sleep Value and
        ''' SavePowerKey are written unchanged.
        ''' </summary>
        Public Shared Function GetPermanentSettingPowerMessage(ByVal Power As CPower, ByVal MessageNamespace As String) As String
            Dim result As New StringBuilder()
            result.Append("<Power>")
            result.Append(String.Format("<LowPower><Value>{0}</Value></LowPower>", Power.LowPower.Value))
            result.Append("<SleepMode>")
            result.Append(String.Format("<Enable>{0}</Enable>", Power.SleepMode.Enable.ToLower))
            result.Append(String.Format("<Value>{0}</Value>", Power.SleepMode.Value))
            result.Append("</SleepMode>")
            result.Append(String.Format("<SavePowerKey>{0}</SavePowerKey>", Power.SavePowerKey))
            result.Append("</Power>")
            Return result.ToString
        End Function

        ''' <summary>
        ''' Prunes a user record before serializing it: members set to Nothing are left out of the
        ''' message, as the inline comments describe. It then inserts an ArraySize ahead of
        ''' ReferLicenceGroup.
        ''' </summary>
        Public Shared Function GetAuthUserSettingMessage(ByVal AuthUserSetting As CAuthUserSetting, _
                                                         ByVal MessageNamespace As String, _
                                                         ByVal HasTrack As Boolean, _
                                                         ByVal IsDelPassword As Boolean) As String

            ' Every pruning step below changes the object returned by Copy(), not AuthUserSetting
            ' itself.
            Dim working As CAuthUserSetting = AuthUserSetting.Copy()
            ' Any exception in pruning, serializing or patching makes the method return an empty
            ' string. This includes a Nothing UserType at the first Equals call.
            Try
                'ユーザ区分がPublicの場合、上書き許可、TrackID、TrackNameは無い
                If working.UserType.Equals("Public") Then
                    ' For Public users the track fields are dropped whatever HasTrack says, and
                    ' OverWritePassword is forced to "false".
                    working.OverWritePassword = "false"
                    working.TrackID = Nothing
                    working.TrackName = Nothing
                Else
                    '空文字をnullへ
                    If working.TrackID = "" Then
                        working.TrackID = Nothing
                    End If
                    ' At most one track field survives. With TrackID "5" and TrackName "Sales"
                    ' only TrackName is kept. With TrackID "5" and TrackName "" only TrackID is
                    ' kept. With both empty, neither is kept.
                    If working.TrackName = "" Then
                        working.TrackName = Nothing
                    Else
                        working.TrackID = Nothing
                    End If
                    'HasTrack==False の場合
                    If Not HasTrack Then
                        'TrackID，TrackNameは出力しない
                        working.TrackID = Nothing
                        working.TrackName = Nothing
                    End If
                End If

                'IsDelPassword=true の場合（パスワードが設定されていない場合）
                If working.Password = "" Then
                    ' An empty password is dropped only when IsDelPassword is True; otherwise the
                    ' empty string stays on the object that is serialized.
                    If IsDelPassword Then
                        'Passwordは出力しない
                        working.Password = Nothing
                    End If
                End If

                'LimitOn=false
                '<LimitOn>false</LimitOn>の場合、Limitは出力しない
                If working.BoxNumberLimit.IsLimitOn = False Then
                    ' Each of the four counters follows the same rule: when its limit switch is
                    ' off, its Limit value is cleared so that only the switch is sent.
                    working.BoxNumberLimit.Limit = Nothing
                End If
                If working.BwPrint.IsLimitOn = False Then
                    working.BwPrint.Limit = Nothing
                End If
                If working.ColorPrint.IsLimitOn = False Then
                    working.ColorPrint.Limit = Nothing
                End If
                If working.TotalPrint.IsLimitOn = False Then
                    working.TotalPrint.Limit = Nothing
                End If

                ' This check uses "Public".Equals(...), so it tolerates a Nothing UserType. Public
                ' users lose IconID and AuthNo, while other users lose EnablePrintColorJobLimit
                ' instead.
                If "Public".Equals(working.UserType) Then
                    '**********************************************************************
                    '     IconIDの出力(#1296)
                    '**********************************************************************
                    working.IconID = Nothing
                    '**********************************************************************
                    '     IDNumの出力(#1527)
                    '**********************************************************************
                    working.AuthNo = Nothing
                Else
                    working.FunctionLimit.EnablePrintColorJobLimit = Nothing
                End If

                'IconIDに空の文字列がある場合、IconIDは出力しない
                If Not working.IconID Is Nothing AndAlso working.IconID.Length = 0 Then
                    ' In practice this only affects non-public users, because Public users already
                    ' had IconID cleared above; an empty IconID is treated like a missing one.
                    working.IconID = Nothing
                End If

                'Pogの図柄問題をクリアするため、request電文にはcardauthdataを含めない(#1437)
                If Not working.CardAuthData Is Nothing Then
                    ' Card and biometric auth data are cleared on every call, so this method never
                    ' puts them into the request.
                    working.CardAuthData = Nothing
                End If

                'Pogの図柄問題をクリアするため、request電文にはBiometricauthdataを含めない
                If Not working.BiometricAuthData Is Nothing Then
                    working.BiometricAuthData = Nothing
                End If

                Dim resultMessage As String = CXmlSerializeUtility.GetSerializedXml(working, GetType(CAuthUserSetting), MessageNamespace)

                '**********************************************************************
                '     ReferLicenceGroup属性でArraySizeが出力されていない場合、出力する
                '**********************************************************************
                Dim GroupPos As Integer = resultMessage.IndexOf("<ReferLicenceGroup>")
                ' The ArraySize is inserted immediately before the first "<ReferLicenceGroup>"
                ' tag, making it a preceding sibling rather than a child.
                ' "<ReferLicence><ReferLicenceGroup>" with two groups becomes
                ' "<ReferLicence><ArraySize>2</ArraySize><ReferLicenceGroup>". The match is on
                ' that exact text, so a prefixed tag or one with attributes is not found and
                ' nothing is inserted.
                If GroupPos > 0 Then
                    resultMessage = resultMessage.Insert(GroupPos, String.Format("<ArraySize>{0}</ArraySize>", working.ReferLicence.ReferGroupSetting.ReferGroupList.Count))
                End If

                Return resultMessage
            Catch ex As Exception
                Return ""
            Finally
            End Try
        End Function

        ''' <summary>
        ''' Removes the setting blocks that do not apply to the chosen auth type, then serializes.
        ''' None and LegicPid drop CardAuthSetting, LegicPid also drops BiometricAuthSetting, and
        ''' each other listed card type drops only BiometricAuthSetting. An enum value not listed
        ''' keeps both blocks.
        ''' </summary>
        Public Shared Function GetAuthDeviceSettingMessage(ByVal AuthDeviceSetting As CAuthDeviceSetting, _
                                                           ByVal MessageNamespace As String) As String

            Dim writer As New StringWriter
            Dim working As CAuthDeviceSetting = AuthDeviceSetting.Copy()
            Try
                '無効認証の場合は不要要素を削除する
                Select Case working.AuthDataType
                    Case CAuthDeviceSetting.AuthDataTypeEnum.None
                        'CardAuthSetting要素を削除する
                        working.CardAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                        'BiometricAuthSetting要素を削除する
                        working.BiometricAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                        'BiometricAuthSetting要素を削除する
                        working.BiometricAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                        'BiometricAuthSetting要素を削除する
                        working.BiometricAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                        'BiometricAuthSetting要素を削除する
                        working.BiometricAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                        'BiometricAuthSetting要素を削除する
                        working.BiometricAuthSetting = Nothing
                        'CardAuthSetting要素を削除する
                        working.CardAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                        'BiometricAuthSetting要素を削除する
                        working.BiometricAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                        'BiometricAuthSetting要素を削除する
                        working.BiometricAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                        'BiometricAuthSetting要素を削除する
                        working.BiometricAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                        'BiometricAuthSetting要素を削除する
                        working.BiometricAuthSetting = Nothing
                End Select
                ' An empty or missing CardType2 is normalized to Nothing. This is skipped for
                ' None, and also for LegicPid, whose CardAuthSetting is already Nothing.
                If working.AuthDataType <> CAuthDeviceSetting.AuthDataTypeEnum.None AndAlso working.CardAuthSetting IsNot Nothing Then
                    If (working.CardAuthSetting.CardType2 Is Nothing) OrElse (working.CardAuthSetting.CardType2.Length = 0) Then
                        working.CardAuthSetting.CardType2 = Nothing
                    End If
                End If

                Dim resultMessage As String = CXmlSerializeUtility.GetSerializedXml(working, GetType(CAuthDeviceSetting), MessageNamespace)
                ' For Ssfc the serialized list is reshaped. Every "<DiscriminationCodeList>" gets
                ' an ArraySize as its first child, so two codes give
                ' "<DiscriminationCodeList><ArraySize>2</ArraySize>". The CDiscriminationCodeinf
                ' wrapper tags are removed so the codes sit directly in the list.
                If working.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.Ssfc Then
                    Dim discriminationCodeCount As Integer = 0
                    ' A missing attribute setting, Ssfc block or code list leaves the count at 0.
                    ' A Nothing CardAuthSetting, however, throws here and the method returns "".
                    If working.CardAuthSetting.CardAuthAttributeSetting IsNot Nothing Then
                        If working.CardAuthSetting.CardAuthAttributeSetting.Ssfc IsNot Nothing Then
                            If working.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList IsNot Nothing Then
                                discriminationCodeCount = working.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Count
                            End If
                        End If
                    End If
                    Dim repString As String = "<DiscriminationCodeList><ArraySize>" & discriminationCodeCount & "</ArraySize>"
                    resultMessage = resultMessage.Replace("<DiscriminationCodeList>", repString)
                    resultMessage = resultMessage.Replace("<CDiscriminationCodeinf>", "")
                    resultMessage = resultMessage.Replace("</CDiscriminationCodeinf>", "")
                End If
                Return resultMessage
            Catch ex As Exception
                Return ""
            Finally
                If writer IsNot Nothing Then
                    writer.Close()
                End If
            End Try
        End Function

        ''' <summary>
        ''' Applies the same limit pruning as the user message to the object returned by Copy(),
        ''' then serializes it. Any exception yields an empty string.
        ''' </summary>
        Public Shared Function GetTrackSettingMessage(ByVal TrackSetting As CTrackSetting, _
                                                       ByVal MessageNamespace As String) As String

            Dim working As CTrackSetting = TrackSetting.Copy()
            Try
                'LimitOn=false
                '<LimitOn>false</LimitOn>の場合、Limitは出力しない
                If working.BoxNumberLimit.IsLimitOn = False Then
                    working.BoxNumberLimit.Limit = Nothing
                End If
                If working.BwPrint.IsLimitOn = False Then
                    working.BwPrint.Limit = Nothing
                End If
                If working.ColorPrint.IsLimitOn = False Then
                    working.ColorPrint.Limit = Nothing
                End If
                If working.TotalPrint.IsLimitOn = False Then
                    working.TotalPrint.Limit = Nothing
                End If
                Dim resultMessage As String = CXmlSerializeUtility.GetSerializedXml(working, GetType(CTrackSetting), MessageNamespace)
                Return resultMessage
            Catch ex As Exception
                Return ""
            Finally
            End Try
        End Function
        ''' <summary>
        ''' Returns the text of the first BoxID element in document order. LoadXml runs outside the
        ''' Try, so malformed XML throws to the caller.
        ''' </summary>
        Public Shared Function ExtractBoxID( _
                ByVal xmlMessage As String, _
                ByVal MessageNamespace As String) As String

            Dim xmlDocument As New XmlDocument()
            ' With XmlResolver set to Nothing, external entities and DTDs referenced by the
            ' message are not fetched while loading.
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim xmlNSManager As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNSManager.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Try
                ' The path has no prefix, so it only matches BoxID elements in no namespace. A
                ' missing element, or an empty one with no text node, gives "".
                node = xmlDocument.SelectSingleNode("//BoxID/text()")
            Catch ex As Exception
                node = Nothing
            End Try
            If node Is Nothing Then
                Return ""
            Else
                Return node.Value
            End If
        End Function

        ''' <summary>
        ''' Deserializes the first DevRptSetPackageDataResult element found in MessageNamespace,
        ''' which is bound to the prefix m. Parse errors from LoadXml propagate to the caller. If
        ''' the element is absent, node is Nothing, OuterXml throws, and the Catch returns Nothing.
        ''' </summary>
        Public Shared Function SetDevRptSetPackageDataResult( _
                ByVal xmlMessage As String, _
                ByVal MessageNamespace As String) As Message.CDevRptSetPackageDataResult

            Dim xmlDocument As New XmlDocument()
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim xmlNSManager As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNSManager.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Try
                node = xmlDocument.SelectSingleNode("//m:DevRptSetPackageDataResult", xmlNSManager)
                Dim devRptSetPackageDataResult As Message.CDevRptSetPackageDataResult = _
                    CType(CXmlSerializeUtility.GetDeserializedObject(node.OuterXml, _
                    GetType(Message.CDevRptSetPackageDataResult), _
                    MessageNamespace), Message.CDevRptSetPackageDataResult)
                Return devRptSetPackageDataResult
            Catch ex As Exception
                node = Nothing
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' 短縮にBOX名称を設定する
        ''' </summary>
        ''' <param name="abbrlist">短縮先リスト</param>
        ''' <param name="boxlist">BOXリスト</param>
        Public Shared Sub SetBoxNameToAbbr(ByVal abbrlist As CAbbrCollection, _
         ByVal boxlist As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Box.CUserBoxList)

            ' Either list being Nothing makes this a no-op, so the abbreviations keep whatever
            ' names they had.
            If abbrlist Is Nothing Then
                Return
            End If

            If boxlist Is Nothing Then
                Return
            End If
            ' Maps BoxID to box name. A repeated BoxID keeps the last name seen, and a Nothing
            ' BoxID throws because Hashtable rejects Nothing keys.
            Dim box As Hashtable = New Hashtable

            For Each info As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Box.CBoxInfo In boxlist
                box(info.BoxID) = info.Name
            Next

            ' Names are updated in place, and only on abbreviations in box send mode whose BoxID
            ' exists in the map. Convert.ToString turns a Nothing box name into "".
            For Each abbr As CAbbr In abbrlist
                If abbr.IsSendModeTypeBox() AndAlso box.ContainsKey(abbr.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                    abbr.SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(box(abbr.SendConfiguration.AddressInfo.BoxMode.BoxID))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Maps a missing node to "" and otherwise returns its Value. For an element node that
        ''' Value is Nothing, so callers should pass text or attribute nodes.
        ''' </summary>
        Private Shared Function isNullStr(ByVal node As XmlNode) As String
            If node Is Nothing Then
                Return ""
            End If
            Return node.Value
        End Function

        ''' <summary>
        ''' Cuts the first element with the given tag out of the string, from its opening tag
        ''' through the end of the first matching closing tag. Removing "Foo" from
        ''' "&lt;a&gt;&lt;Foo&gt;1&lt;/Foo&gt;&lt;/a&gt;" finds the start at 3 and the close
        ''' "&lt;/Foo&gt;" at 9, giving an end of 15. Remove(3, 12) then leaves
        ''' "&lt;a&gt;&lt;/a&gt;". The tag must be non-empty, or Substring throws, and its closing
        ''' tag must follow the opening one.
        ''' </summary>
        Private Shared Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String
            Dim sTag As Integer = 0
            Dim eTag As Integer = 0
            Dim workStr As String = ""

            ' A bare name such as "Foo" is wrapped to "<Foo>", while a value already starting with
            ' "<" is used as given.
            If Not (deleteTag.Substring(0, 1) = "<") Then
                deleteTag = "<" & deleteTag & ">"
            End If

            sTag = xmlString.IndexOf(deleteTag)

            workStr = deleteTag

            workStr = workStr.Insert(1, "/")

            eTag = xmlString.IndexOf(workStr) + workStr.Length

            ' With no opening tag, the self-closing form "<Foo />" is tried instead. Replace then
            ' removes every occurrence of it, not just the first.
            If sTag = -1 Then
                Dim workEmp As String = deleteTag
                workEmp = workEmp.Insert(workEmp.Length - 1, " /")

                If (xmlString.IndexOf(workEmp) >= 0) Then
                    Return xmlString.Replace(workEmp, "")
                Else
                    Return xmlString
                End If

            End If

            Return xmlString.Remove(sTag, eTag - sTag)

        End Function
        ''' <summary>
        ''' Locates the first element the same way as delTag and puts repString in its place.
        ''' Replacing "Foo" with "&lt;Bar/&gt;" turns "&lt;a&gt;&lt;Foo&gt;1&lt;/Foo&gt;&lt;/a&gt;"
        ''' into "&lt;a&gt;&lt;Bar/&gt;&lt;/a&gt;". There is no self-closing fallback: if the
        ''' opening tag is absent, the string comes back unchanged.
        ''' </summary>
        Private Shared Function replaceTag(ByVal xmlString As String, ByVal deleteTag As String, ByVal repString As String) As String
            Dim sTag As Integer = 0
            Dim eTag As Integer = 0
            Dim workStr As String = ""

            If Not (deleteTag.Substring(0, 1) = "<") Then
                deleteTag = "<" & deleteTag & ">"
            End If

            sTag = xmlString.IndexOf(deleteTag)

            workStr = deleteTag

            workStr = workStr.Insert(1, "/")

            eTag = xmlString.IndexOf(workStr) + workStr.Length

            If sTag = -1 Then
                Return xmlString
            End If

            xmlString = xmlString.Remove(sTag, eTag - sTag)
            xmlString = xmlString.Insert(sTag, repString)
            Return xmlString

        End Function


#Region "DeviceNetWorkSetting"


        ''' <summary>
        ''' Serializes only the AppleTalk part of the network setting. Any failure returns Nothing,
        ''' unlike the auth methods, which return "".
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Appletalk( _
           ByVal target As CDeviceNetworkSetting _
           , ByVal MessageNamespace As String) As String

            Try

                Dim xmlMessage As String = CXmlSerializeUtility.GetSerializedXml(target.AppleTalk, GetType(CAppleTalk), MessageNamespace)
                Return xmlMessage

            Catch ex As Exception
                Return Nothing
            Finally
            End Try

        End Function

        ''' <summary>
        ''' Serializes only the Bonjour part, and like the AppleTalk method returns Nothing on any
        ''' exception.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Bonjour( _
        ByVal target As CDeviceNetworkSetting _
        , ByVal MessageNamespace As String) As String

            Try

                Dim xmlMessage As String = CXmlSerializeUtility.GetSerializedXml(target.Bonjour, GetType(CBonjour), MessageNamespace)
                Return xmlMessage

            Catch ex As Exception
                Return Nothing
            Finally
            End Try

        End Function

#End Region


    End Class

End Namespace
