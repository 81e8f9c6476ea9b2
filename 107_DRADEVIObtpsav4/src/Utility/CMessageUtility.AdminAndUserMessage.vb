' Builds the XML fragments sent to a device for fax, administrator, system, power, authentication,
' tracking and network settings, and reads values back out of reply XML. The fax, admin, system
' and power builders concatenate elements in a fixed order with a StringBuilder, passing free-text
' fields through ToSafeHtml. The authentication, tracking and network builders take the object
' returned by Copy() or a sub-object, set unwanted members to Nothing, and hand it to
' CXmlSerializeUtility.GetSerializedXml. Some of them then insert an ArraySize element ahead of
' list items. On any exception the serializing methods return "" or Nothing, depending on the
' method. The two readers load the reply with XmlResolver set to Nothing before querying it.
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth

Imports System.Text
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization


Namespace Utility

    Partial Public Class CMessageUtility

#Region " GetSetting and GetState メソッド "
        ''' <summary>
        ''' Writes the &lt;Fax&gt; fragment in a fixed element order by concatenation. Only
        ''' FaxID.Name and each sender Name go through ToSafeHtml, with Nothing replaced by "".
        ''' Every other value is inserted as it stands. Fields that get ToLower() must not be
        ''' Nothing, or a NullReferenceException escapes to the caller, because this method has no
        ''' Try.
        ''' </summary>
        Public Shared Function GetPermanentSettingFaxMessage(ByVal PermanentFax As Permanent.CPermanentFax, ByVal MessageNamespace As String) As String
            Dim argsbuilder As New StringBuilder
            Dim i As Integer
            argsbuilder.Append("<Fax>")

            'FaxID
            argsbuilder.Append(String.Format("<FaxID><ID>{0}</ID><Name>{1}</Name></FaxID>", _
                                             PermanentFax.FaxID.ID, ToSafeHtml(If(PermanentFax.FaxID.Name, ""))))

            'Information
            argsbuilder.Append(String.Format("<Information><Tti>{0}</Tti><Rti>{1}</Rti></Information>", _
                                             PermanentFax.Information.Tti, PermanentFax.Information.Rti))

            'FaxSenderInfoList
            argsbuilder.Append("<FaxSender>")
            argsbuilder.Append(String.Format("<Default>{0}</Default>", PermanentFax.FaxSender.DefaultVal))
            argsbuilder.Append("<FaxSenderInfoList>")
            ' The list carries its own count ahead of its items. For example, three senders give
            ' <ArraySize>3</ArraySize> followed by three FaxSenderInfo elements.
            argsbuilder.Append(String.Format("<ArraySize>{0}</ArraySize>", PermanentFax.FaxSender.FaxSenderInfoList.Count))
            For i = 0 To PermanentFax.FaxSender.FaxSenderInfoList.Count - 1
                argsbuilder.Append("<FaxSenderInfo>")
                ' Index is 1-based: list position i = 0 is written as <Index>1</Index>.
                argsbuilder.Append(String.Format("<Index>{0}</Index>", i + 1))
                ' Entry is lower-cased, so a stored "True" is sent as "true".
                argsbuilder.Append(String.Format("<Entry>{0}</Entry>", PermanentFax.FaxSender.FaxSenderInfoList(i).Entry.ToLower()))
                argsbuilder.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(If(PermanentFax.FaxSender.FaxSenderInfoList(i).Name, ""))))
                argsbuilder.Append("</FaxSenderInfo>")
            Next i
            argsbuilder.Append("</FaxSenderInfoList>")
            argsbuilder.Append("</FaxSender>")

            'CurcuitParameter
            argsbuilder.Append("<CircuitParameter>")
            argsbuilder.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.CircuitParameter.DialType))
            argsbuilder.Append(String.Format("<ReceiveType>{0}</ReceiveType>", PermanentFax.CircuitParameter.ReceiveType))
            argsbuilder.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.CircuitParameter.NumberOfReceive))
            argsbuilder.Append(String.Format("<NumberOfReDial>{0}</NumberOfReDial>", PermanentFax.CircuitParameter.NumberOfReDial))
            argsbuilder.Append(String.Format("<IntervalOfReDial>{0}</IntervalOfReDial>", PermanentFax.CircuitParameter.IntervalOfReDial))
            ' OuterTelephone combines the lower-cased Sound text with CallTime, which is written
            ' unchanged.
            argsbuilder.Append(String.Format("<OuterTelephone><Sound>{0}</Sound><CallTime>{1}</CallTime></OuterTelephone>", PermanentFax.CircuitParameter.OuterTelephone.Sound.ToLower(), PermanentFax.CircuitParameter.OuterTelephone.CallTime))
            argsbuilder.Append(String.Format("<AutoCircuitChange>{0}</AutoCircuitChange>", PermanentFax.CircuitParameter.AutoCircuitChange.ToLower()))
            argsbuilder.Append(String.Format("<AnsweringDevice>{0}</AnsweringDevice>", PermanentFax.CircuitParameter.AnsweringDevice.ToLower()))
            argsbuilder.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable><Volume>{1}</Volume></CircuitMonitorSound>", PermanentFax.CircuitParameter.CircuitMonitorSound.Enable.ToLower(), PermanentFax.CircuitParameter.CircuitMonitorSound.Volume))
            argsbuilder.Append("</CircuitParameter>")

            'Forwarding
            argsbuilder.Append("<Forwarding>")
            argsbuilder.Append(String.Format("<LineType>{0}</LineType>", PermanentFax.Forwarding.LineType))
            ' Kind and its target appear only when Condition is not "None". Condition itself is
            ' always written last. With Condition "None", the fragment is
            ' <Forwarding><LineType>…</LineType><Condition>None</Condition></Forwarding>.
            If PermanentFax.Forwarding.Condition <> "None" Then
                argsbuilder.Append(String.Format("<Kind>{0}</Kind>", PermanentFax.Forwarding.Kind))
                ' "Direct" writes To from ToInfo, while "Abbr" or "Group" writes TargetNo. Any
                ' other Kind writes the Kind element with no target.
                If PermanentFax.Forwarding.Kind = "Direct" Then
                    argsbuilder.Append(String.Format("<To>{0}</To>", PermanentFax.Forwarding.ToInfo))
                ElseIf PermanentFax.Forwarding.Kind = "Abbr" Or PermanentFax.Forwarding.Kind = "Group" Then
                    argsbuilder.Append(String.Format("<TargetNo>{0}</TargetNo>", PermanentFax.Forwarding.TargetNo))
                End If
            End If
            argsbuilder.Append(String.Format("<Condition>{0}</Condition>", PermanentFax.Forwarding.Condition))
            argsbuilder.Append("</Forwarding>")

            'MultiLinesSetting
            argsbuilder.Append("<MultiLinesSetting>")
            ' The multi-line section reuses the CircuitParameter element name but writes only
            ' DialType, NumberOfReceive and the monitor Enable flag.
            argsbuilder.Append("<CircuitParameter>")
            argsbuilder.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter.DialType))
            argsbuilder.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter.NumberOfReceive))
            argsbuilder.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", PermanentFax.MultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable.ToLower()))
            argsbuilder.Append("</CircuitParameter>")
            ' MultiLinesFunction is written under the element name Function.
            argsbuilder.Append("<Function>")
            argsbuilder.Append(String.Format("<PcFaxSetting>{0}</PcFaxSetting>", PermanentFax.MultiLinesSetting.MultiLinesFunction.PcFaxSetting))
            argsbuilder.Append(String.Format("<NumberDisplay>{0}</NumberDisplay>", PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay.ToLower()))
            argsbuilder.Append(String.Format("<NameDisplay>{0}</NameDisplay>", PermanentFax.MultiLinesSetting.MultiLinesFunction.NameDisplay.ToLower()))
            argsbuilder.Append("</Function>")

            argsbuilder.Append(String.Format("<LineSetting><Line2Setting>{0}</Line2Setting></LineSetting>", PermanentFax.MultiLinesSetting.LineSetting.Line2Setting))
            argsbuilder.Append(String.Format("<MultiLinesFaxID>{0}</MultiLinesFaxID>", PermanentFax.MultiLinesSetting.MultiLinesFaxID))

            argsbuilder.Append("</MultiLinesSetting>")

            argsbuilder.Append("</Fax>")
            Return argsbuilder.ToString()
        End Function


        ''' <summary>
        ''' Name and InternalTelephone are always written, both escaped. Address is added only when
        ''' isSSL is False. With isSSL True, the result is
        ''' &lt;Admin&gt;&lt;Name&gt;…&lt;/Name&gt;&lt;InternalTelephone&gt;…&lt;/InternalTelephone&gt;&lt;/Admin&gt;.
        ''' </summary>
        Public Shared Function GetPermanentSettingAdminMessage(ByVal Admin As Permanent.CAdmin, ByVal MessageNamespace As String, ByVal isSSL As Boolean) As String
            Dim argsbuilder As New StringBuilder
            argsbuilder.Append("<Admin>")
            argsbuilder.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(Admin.Name)))
            argsbuilder.Append(String.Format("<InternalTelephone>{0}</InternalTelephone>", ToSafeHtml(Admin.InternalTelephone)))
            If isSSL = False Then
                argsbuilder.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(Admin.Address)))
            End If
            argsbuilder.Append("</Admin>")
            Return argsbuilder.ToString()
        End Function

        ''' <summary>
        ''' Emits only the device name and address under DeviceNameAddrSetting, both passed through
        ''' ToSafeHtml.
        ''' </summary>
        Public Shared Function GetPermanentSettingSystemMessage(ByVal SystemPermanentSetting As Permanent.CSystemPermanentSetting, ByVal MessageNamespace As String) As String
            Dim argsbuilder As New StringBuilder
            argsbuilder.Append("<System>")

            'SystemPermanentSetting.DeviceNameAddrSetting
            argsbuilder.Append("<DeviceNameAddrSetting>")
            argsbuilder.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Name)))
            argsbuilder.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Address)))
            argsbuilder.Append("</DeviceNameAddrSetting>")

            argsbuilder.Append("</System>")
            Return argsbuilder.ToString()
        End Function

        ''' <summary>
        ''' SleepMode.Enable is lower-cased. LowPower value, SleepMode value and SavePowerKey are
        ''' written unchanged.
        ''' </summary>
        Public Shared Function GetPermanentSettingPowerMessage(ByVal Power As Permanent.CPower, ByVal MessageNamespace As String) As String
            Dim argsbuilder As New StringBuilder
            argsbuilder.Append("<Power>")
            argsbuilder.Append(String.Format("<LowPower><Value>{0}</Value></LowPower>", Power.LowPower.Value))
            argsbuilder.Append("<SleepMode>")
            argsbuilder.Append(String.Format("<Enable>{0}</Enable>", Power.SleepMode.Enable.ToLower))
            argsbuilder.Append(String.Format("<Value>{0}</Value>", Power.SleepMode.Value))
            argsbuilder.Append("</SleepMode>")
            argsbuilder.Append(String.Format("<SavePowerKey>{0}</SavePowerKey>", Power.SavePowerKey))
            argsbuilder.Append("</Power>")
            Return argsbuilder.ToString()
        End Function

        ''' <summary>
        ''' Prunes a copy of the user setting, serializes it, then inserts an ArraySize for the
        ''' refer-group list. Any exception along the way, including a Nothing UserType in Equals,
        ''' makes the method return "".
        ''' </summary>
        Public Shared Function GetAuthUserSettingMessage(ByVal AuthUserSetting As Parameter.CAuthUserSetting, ByVal MessageNamespace As String) As String
            'データ作成用情報(Serialize)に合せる為, コピーを作っています.
            Dim AuthUserSetting_tmp As Parameter.CAuthUserSetting = AuthUserSetting.Copy()    '← ここで複製

            Try
                ' Public users never carry tracking data, and OverWritePassword is forced to
                ' "false".
                If AuthUserSetting_tmp.UserType.Equals("Public") Then
                    AuthUserSetting_tmp.OverWritePassword = "false"
                    AuthUserSetting_tmp.TrackID = Nothing
                    AuthUserSetting_tmp.TrackName = Nothing
                Else
                    'TrackID、TrackNameは相反する情報のため、
                    If AuthUserSetting_tmp.TrackID = "" Then
                        AuthUserSetting_tmp.TrackID = Nothing
                    End If
                    If AuthUserSetting_tmp.TrackName = "" Then
                        AuthUserSetting_tmp.TrackName = Nothing
                    Else
                        AuthUserSetting_tmp.TrackID = Nothing
                    End If
                End If

                'CardAuthData,BiometricAuthDataは対応仕様により空を送信する
                AuthUserSetting_tmp.CardAuthData = Nothing
                AuthUserSetting_tmp.BiometricAuthData = Nothing

                '  BoxNumberLimit
                If AuthUserSetting_tmp.BoxNumberLimit.IsLimitOn = False Then
                    AuthUserSetting_tmp.BoxNumberLimit.Limit = Nothing
                End If
                '  BwPrint
                If AuthUserSetting_tmp.BwPrint.IsLimitOn = False Then
                    AuthUserSetting_tmp.BwPrint.Limit = Nothing
                End If
                '  ColorPrint
                If AuthUserSetting_tmp.ColorPrint.IsLimitOn = False Then
                    AuthUserSetting_tmp.ColorPrint.Limit = Nothing
                End If
                '  TotalPrint
                If AuthUserSetting_tmp.TotalPrint.IsLimitOn = False Then
                    AuthUserSetting_tmp.TotalPrint.Limit = Nothing
                End If

                ' Besides IconID, AuthNo is also cleared for Public users.
                If "Public".Equals(AuthUserSetting_tmp.UserType) Then
                    'PublicならIconIDはNotSupportなので送らない
                    AuthUserSetting_tmp.IconID = Nothing
                    AuthUserSetting_tmp.AuthNo = Nothing
                End If

                If AuthUserSetting_tmp.IconID IsNot Nothing AndAlso AuthUserSetting_tmp.IconID.Length = 0 Then
                    '空文字は指定できないため、送らない
                    AuthUserSetting_tmp.IconID = Nothing
                End If

                ' To serialized message
                Dim msg_tmp As String = CXmlSerializeUtility.GetSerializedXml(AuthUserSetting_tmp, GetType(Parameter.CAuthUserSetting), MessageNamespace)

                ' リスト構造を取得したいため.
                ' <ReferLicenceGroup>の手前に <ArraySize>xx</ArraySize> を挿入する
                ' ReferLicenceが存在しない時はデータが不正なので、例外が発生するはず
                Dim insIdx As Integer = msg_tmp.IndexOf("<ReferLicenceGroup>")
                ' The count goes in only when the tag is found beyond index 0. When it is absent,
                ' IndexOf gives -1 and the XML is returned unchanged. For example, two entries in
                ' ReferGroupList put <ArraySize>2</ArraySize> directly in front of
                ' <ReferLicenceGroup>.
                If insIdx > 0 Then
                    msg_tmp = msg_tmp.Insert(insIdx, String.Format("<ArraySize>{0}</ArraySize>", AuthUserSetting_tmp.ReferLicence.ReferGroupSetting.ReferGroupList.Count))
                End If

                Return msg_tmp

            Catch ex As Exception
                ' This method returns "" on failure, whereas the network-setting builders below
                ' return Nothing.
                Return ""
            Finally
            End Try

        End Function

        ''' <summary>
        ''' Clears SecurityLevel, prunes the copy according to AuthDataType, and serializes it. Any
        ''' exception returns "".
        ''' </summary>
        Public Shared Function GetAuthDeviceSettingMessage(ByVal AuthDeviceSetting As Permanent.CAuthDeviceSetting, ByVal MessageNamespace As String) As String

            Dim sw As New StringWriter
            Dim AuthDeviceSetting_tmp As Permanent.CAuthDeviceSetting = AuthDeviceSetting.Copy()    '← ここで複製

            ' SecurityLevel is cleared on every path before the Select. This requires the copy's
            ' BiometricAuthSetting to be non-Nothing; otherwise the exception is caught and "" is
            ' returned.
            Try

                'BiometricAuthSetting
                AuthDeviceSetting_tmp.BiometricAuthSetting.SecurityLevel = Nothing

                Select Case AuthDeviceSetting_tmp.AuthDataType

                    ' None keeps BiometricAuthSetting without BioActionSetting and sends no
                    ' card settings.
                    Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                        AuthDeviceSetting_tmp.CardAuthSetting = Nothing
                        AuthDeviceSetting_tmp.BiometricAuthSetting.BioActionSetting = Nothing

                    ' The card types (Mifare, Hid, FeliCa) keep CardAuthSetting without CardType and
                    ' send no biometric settings.
                    Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                        AuthDeviceSetting_tmp.BiometricAuthSetting = Nothing
                        AuthDeviceSetting_tmp.CardAuthSetting.CardType = Nothing

                    Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                        AuthDeviceSetting_tmp.BiometricAuthSetting = Nothing
                        AuthDeviceSetting_tmp.CardAuthSetting.CardType = Nothing

                    Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FeliCa
                        AuthDeviceSetting_tmp.BiometricAuthSetting = Nothing
                        AuthDeviceSetting_tmp.CardAuthSetting.CardType = Nothing

                    ' Biometric sends neither card nor biometric sub-settings. An AuthDataType
                    ' not listed here keeps both.
                    Case Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        AuthDeviceSetting_tmp.BiometricAuthSetting = Nothing
                        AuthDeviceSetting_tmp.CardAuthSetting = Nothing

                End Select

                'To serialized message
                Dim msg_tmp As String = CXmlSerializeUtility.GetSerializedXml(AuthDeviceSetting_tmp, GetType(Permanent.CAuthDeviceSetting), MessageNamespace)

                Return msg_tmp


            Catch ex As Exception
                Return ""
            Finally
                If sw IsNot Nothing Then sw.Close()
            End Try

        End Function

        ''' <summary>
        ''' Applies the same rule as the user setting to the four counters: a Limit is sent only
        ''' while its IsLimitOn is True. The copy is then serialized, and any exception returns "".
        ''' </summary>
        Public Shared Function GetTrackSettingMessage(ByVal TrackSetting As Parameter.CTrackSetting, ByVal MessageNamespace As String) As String

            Dim TrackSetting_tmp As Parameter.CTrackSetting = TrackSetting.Copy()    '← ここで複製

            Try
                '  BoxNumberLimit
                If TrackSetting_tmp.BoxNumberLimit.IsLimitOn = False Then
                    TrackSetting_tmp.BoxNumberLimit.Limit = Nothing
                End If
                '  BwPrint
                If TrackSetting_tmp.BwPrint.IsLimitOn = False Then
                    TrackSetting_tmp.BwPrint.Limit = Nothing
                End If
                '  ColorPrint
                If TrackSetting_tmp.ColorPrint.IsLimitOn = False Then
                    TrackSetting_tmp.ColorPrint.Limit = Nothing
                End If
                '  TotalPrint
                If TrackSetting_tmp.TotalPrint.IsLimitOn = False Then
                    TrackSetting_tmp.TotalPrint.Limit = Nothing
                End If


                'To serialized message
                Dim msg_tmp As String = CXmlSerializeUtility.GetSerializedXml(TrackSetting_tmp, GetType(Parameter.CTrackSetting), MessageNamespace)

                Return msg_tmp
            Catch ex As Exception
                Return ""
            Finally
            End Try
        End Function

#End Region

#Region "ExtractBoxID"
        ''' <summary>
        ''' LoadXml sits outside the Try, so malformed input throws to the caller. The XPath has no
        ''' prefix, so it matches BoxID elements in no namespace. It returns the text of the first
        ''' match in document order. For example, &lt;R&gt;&lt;BoxID&gt;12&lt;/BoxID&gt;&lt;/R&gt;
        ''' gives "12". An empty &lt;BoxID/&gt; has no text node and gives "".
        ''' </summary>
        Public Shared Function ExtractBoxID(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim XMLDoc As New XmlDocument
            XMLDoc.XmlResolver = Nothing
            XMLDoc.LoadXml(xmlMessage)
            Dim ns As New XmlNamespaceManager(XMLDoc.NameTable)
            ns.AddNamespace("m", MessageNamespace)
            Dim TokenNode As Xml.XmlNode
            Try
                TokenNode = XMLDoc.SelectSingleNode("//BoxID/text()")

            Catch ex As Exception
                TokenNode = Nothing
            End Try

            If TokenNode Is Nothing Then Return ""

            Return TokenNode.Value

        End Function
#End Region

#Region "SetDevRptSetPackageDataResult"
        ''' <summary>
        ''' Finds the first DevRptSetPackageDataResult element in MessageNamespace (bound to prefix
        ''' m) and deserializes its OuterXml. If the element is missing, reading OuterXml on Nothing
        ''' throws, the exception is caught, and Nothing is returned. Malformed input still throws
        ''' from LoadXml, which sits outside the Try.
        ''' </summary>
        Public Shared Function SetDevRptSetPackageDataResult(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Message.CDevRptSetPackageDataResult
            Dim XMLDoc As New XmlDocument
            XMLDoc.XmlResolver = Nothing
            XMLDoc.LoadXml(xmlMessage)

            Dim ns As New XmlNamespaceManager(XMLDoc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Dim TokenNode As Xml.XmlNode
            Dim devRptSetPackageDataResult As Message.CDevRptSetPackageDataResult
            Try
                TokenNode = XMLDoc.SelectSingleNode("//m:DevRptSetPackageDataResult", ns)

                devRptSetPackageDataResult = CType(CXmlSerializeUtility.GetDeserializedObject(TokenNode.OuterXml, GetType(Message.CDevRptSetPackageDataResult), MessageNamespace), Message.CDevRptSetPackageDataResult)
                Return devRptSetPackageDataResult

            Catch ex As Exception
                TokenNode = Nothing
                devRptSetPackageDataResult = Nothing
                Return Nothing
            End Try
        End Function
#End Region

#Region " SetBoxNameToAbbr "
        ''' <summary>
        ''' Copies box names onto abbreviations that send to a box, changing abbrlist in place. If
        ''' either list is Nothing, nothing happens.
        ''' </summary>
        Public Shared Sub SetBoxNameToAbbr(ByVal abbrlist As Address.CAbbrCollection, ByVal boxlist As Box.CUserBoxList)
            If abbrlist Is Nothing OrElse boxlist Is Nothing Then
                Return
            End If

            ' boxlist の内容を辞書化
            Dim box_dic As New Hashtable()
            ' If two boxes share a BoxID, the later one's name wins, because the indexer
            ' assignment overwrites the earlier value.
            For Each box As Box.CBoxInfo In boxlist
                box_dic(box.BoxID) = box.Name
            Next

            ' Abbreviations not in box send mode, or pointing at a BoxID that is not in boxlist,
            ' keep their current name.
            For Each abbr As Address.CAbbr In abbrlist
                If abbr.IsSendModeTypeBox() AndAlso box_dic.ContainsKey(abbr.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                    ' Convert.ToString turns a Nothing box name into "". For example, a box with
                    ' ID "3" named "Sales" sets the name of every box-mode abbreviation targeting
                    ' "3" to "Sales".
                    abbr.SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(box_dic(abbr.SendConfiguration.AddressInfo.BoxMode.BoxID))
                End If
            Next
        End Sub
#End Region


        ''' <summary>
        ''' Returns node.Value, or "" when the node is Nothing. Element nodes have a Nothing Value,
        ''' so the result is meaningful for text or attribute nodes.
        ''' </summary>
        Private Shared Function isNullStr(ByVal node As System.Xml.XmlNode) As String
            If node Is Nothing Then
                Return ""
            Else
                Return node.Value
            End If

        End Function

        ''' <summary>
        ''' Accepts either a bare name ("b") or a full start tag ("&lt;b&gt;"), and the name must be
        ''' non-empty for Substring(0, 1). It removes the text from the first exact start tag
        ''' through the end of the first matching end tag. For example,
        ''' "&lt;a&gt;&lt;b&gt;1&lt;/b&gt;&lt;/a&gt;" with "b" becomes "&lt;a&gt;&lt;/a&gt;". A
        ''' start tag carrying attributes is not matched.
        ''' </summary>
        Private Shared Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String
            Dim startTagIndx As Integer = 0
            Dim endTagIndx As Integer = 0
            Dim endTag As String = ""
            If deleteTag.Substring(0, 1) <> "<" Then
                deleteTag = "<" & deleteTag & ">"
            End If

            startTagIndx = xmlString.IndexOf(deleteTag)
            endTag = deleteTag
            endTag = endTag.Insert(1, "/")
            ' The end tag is built by inserting "/" after "<", so "<b>" becomes "</b>", and
            ' endTagIndx points just past it. A present start tag therefore needs a following end
            ' tag for the Remove length to be right.
            endTagIndx = xmlString.IndexOf(endTag) + endTag.Length

            If startTagIndx = -1 Then
                '開始タグなし
                '空要素の可能性をチェック
                Dim empTag As String = deleteTag
                ' With no start tag, the self-closing form is tried instead: "<b>" becomes "<b
                ' />", and every occurrence of exactly that text is removed.
                empTag = empTag.Insert(empTag.Length - 1, " /")
                If xmlString.IndexOf(empTag) >= 0 Then
                    xmlString = xmlString.Replace(empTag, "")
                End If
                Return xmlString
            Else
                'タグ削除
                xmlString = xmlString.Remove(startTagIndx, endTagIndx - startTagIndx)
                Return xmlString
            End If
        End Function

        ''' <summary>
        ''' Finds the same start-to-end span as delTag and puts repString at the position where the
        ''' span began. For example, "&lt;a&gt;&lt;b&gt;1&lt;/b&gt;&lt;/a&gt;" with "b" and
        ''' "&lt;c/&gt;" becomes "&lt;a&gt;&lt;c/&gt;&lt;/a&gt;". Self-closing tags are not handled,
        ''' and a missing start tag returns the input unchanged.
        ''' </summary>
        Private Shared Function replaceTag(ByVal xmlString As String, ByVal deleteTag As String, ByVal repString As String) As String
            Dim startTagIndx As Integer = 0
            Dim endTagIndx As Integer = 0
            Dim endTag As String = ""
            If deleteTag.Substring(0, 1) <> "<" Then
                deleteTag = "<" & deleteTag & ">"
            End If

            startTagIndx = xmlString.IndexOf(deleteTag)
            endTag = deleteTag
            endTag = endTag.Insert(1, "/")
            endTagIndx = xmlString.IndexOf(endTag) + endTag.Length

            If startTagIndx = -1 Then
                Return xmlString
            Else
                xmlString = xmlString.Remove(startTagIndx, endTagIndx - startTagIndx)
                xmlString = xmlString.Insert(startTagIndx, repString)
                Return xmlString
            End If
        End Function


#Region " Overrides - 個別ファイルから移動 "

        ''' <summary>
        ''' Serializes only the AppleTalk sub-object. Failure returns Nothing rather than "".
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Appletalk(ByVal target As DataObjectV322.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Dim msg_tmp As String = CXmlSerializeUtility.GetSerializedXml(target.AppleTalk, GetType(DataObjectV322.Device.AdminSetting.Network.CAppleTalk), MessageNamespace)
                Return msg_tmp
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Serializes only the Bonjour sub-object, returning Nothing on failure.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Bonjour(ByVal target As DataObjectV322.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Dim msg_tmp As String = CXmlSerializeUtility.GetSerializedXml(target.Bonjour, GetType(DataObjectV322.Device.AdminSetting.Network.CBonjour), MessageNamespace)
                Return msg_tmp
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        ''' <summary>
        ''' Serializes IPFiltering, adds an ArraySize as the first child of the admission and
        ''' rejection range lists, and returns the inner XML of the Filtering element without that
        ''' wrapper. Serialization or load failures return Nothing.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Filtering(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim NS As XmlNamespaceManager
            Dim Nodes As XmlNodeList
            Dim Node As XmlNode
            Dim buf_xml As String

            Dim XMLDoc As New XmlDocument
            Dim Elem As XmlElement

            Try
                buf_xml = CXmlSerializeUtility.GetSerializedXml(target.IPFiltering, GetType(Device.AdminSetting.Network.CIPFiltering), MessageNamespace)
                XMLDoc.LoadXml(buf_xml)

                NS = New XmlNamespaceManager(XMLDoc.NameTable)
                NS.AddNamespace("m", MessageNamespace)

                ' Failures in this inner block are swallowed, so buf_xml keeps whatever it held
                ' last. If no Filtering element is found, the plain serialized XML is returned as
                ' is.
                Try
                    '許可IPアドレスリストの配列サイズ情報を作成する
                    Nodes = XMLDoc.SelectNodes("//Admission/AddressRangeList/AddressRange")

                    ' The paths carry no prefix, so they match elements in no namespace. The count
                    ' covers all matches, and the new element goes into the parent of the first
                    ' match. For example, two admission ranges give
                    ' <AddressRangeList><ArraySize>2</ArraySize><AddressRange>…. An empty list
                    ' gets no ArraySize.
                    If Nodes.Count > 0 Then
                        Node = Nodes(0).ParentNode
                        Elem = XMLDoc.CreateElement("ArraySize")
                        Elem.InnerText = Nodes.Count.ToString
                        Node.InsertBefore(Elem, Node.FirstChild)
                    End If

                    '拒否IPアドレスリストの配列サイズ情報を作成する
                    Nodes = XMLDoc.SelectNodes("//Rejection/AddressRangeList/AddressRange")

                    If Nodes.Count > 0 Then
                        Node = Nodes(0).ParentNode
                        Elem = XMLDoc.CreateElement("ArraySize")
                        Elem.InnerText = Nodes.Count.ToString
                        Node.InsertBefore(Elem, Node.FirstChild)
                    End If

                    ' InnerXml drops the Filtering start and end tags, so callers get only its
                    ' children with the inserted counts.
                    buf_xml = XMLDoc.SelectSingleNode("//Filtering").InnerXml

                Catch ex As Exception

                End Try

                Return buf_xml

            Catch ex As Exception
                Return Nothing
            Finally
                Nodes = Nothing
                Node = Nothing
                XMLDoc = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Serializes only the FtpClient sub-object, returning Nothing on failure.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_FtpClient(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Dim msg_tmp As String = CXmlSerializeUtility.GetSerializedXml(target.FtpClient, GetType(Device.AdminSetting.Network.CFtpClient), MessageNamespace)
                Return msg_tmp
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        ''' <summary>
        ''' Serializes only the Ftpd sub-object, returning Nothing on failure.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Ftpd(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Dim msg_tmp As String = CXmlSerializeUtility.GetSerializedXml(target.Ftpd, GetType(Device.AdminSetting.Network.CFtpd), MessageNamespace)
                Return msg_tmp
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        ''' <summary>
        ''' Works like the filtering builder: the Ipp object is serialized, an ArraySize is put at
        ''' the front of PrinterUriList and of OperationList, and the inner XML of the Ipp element
        ''' is returned. Serialization or load failures return Nothing.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Ipp(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim NS As XmlNamespaceManager
            Dim Nodes As XmlNodeList
            Dim Node As XmlNode
            Dim buf_xml As String

            Dim XMLDoc As New XmlDocument
            Dim Elem As XmlElement

            Try
                buf_xml = CXmlSerializeUtility.GetSerializedXml(target.Ipp, GetType(Device.AdminSetting.Network.CIpp), MessageNamespace)
                XMLDoc.LoadXml(buf_xml)

                NS = New XmlNamespaceManager(XMLDoc.NameTable)
                NS.AddNamespace("m", MessageNamespace)

                Try
                    'プリンタURIリストの配列サイズ情報を作成する
                    Nodes = XMLDoc.SelectNodes("//PrinterUriList/PrinterUri")

                    ' For example, three PrinterUri elements give
                    ' <PrinterUriList><ArraySize>3</ArraySize><PrinterUri>…. A list with no items
                    ' gets no count.
                    If Nodes.Count > 0 Then
                        Node = Nodes(0).ParentNode
                        Elem = XMLDoc.CreateElement("ArraySize")
                        Elem.InnerText = Nodes.Count.ToString
                        Node.InsertBefore(Elem, Node.FirstChild)
                    End If

                    'オペレーションリストの配列サイズ情報を作成する
                    Nodes = XMLDoc.SelectNodes("//OperationList/Operation")

                    If Nodes.Count > 0 Then
                        Node = Nodes(0).ParentNode
                        Elem = XMLDoc.CreateElement("ArraySize")
                        Elem.InnerText = Nodes.Count.ToString
                        Node.InsertBefore(Elem, Node.FirstChild)
                    End If

                    ' If the Ipp element is not found here, the exception is swallowed by the
                    ' inner Catch and the full serialized XML, counts included, is returned
                    ' instead.
                    buf_xml = XMLDoc.SelectSingleNode("//Ipp").InnerXml

                Catch ex As Exception

                End Try

                Return buf_xml

            Catch ex As Exception
                Return Nothing
            Finally
                Nodes = Nothing
                Node = Nothing
                XMLDoc = Nothing
            End Try
        End Function

#End Region

    End Class

End Namespace
