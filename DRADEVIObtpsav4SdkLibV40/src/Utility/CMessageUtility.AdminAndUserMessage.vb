' Turns device setting objects into XML message fragments, reads values back out of device XML
' replies, and copies box names into abbreviation entries. Fax, admin, system and power fragments
' are built by hand with a StringBuilder in a fixed element order, escaping name text through
' ToSafeHtml. User, track, device and network settings are serialized by CXmlSerializeUtility
' instead: the user, track and device methods first blank, on the object returned by Copy, members
' that must not be sent, and the user and filtering methods then add ArraySize elements. The
' DataObject and MFP aliases both point to the V401 or V40 data objects, depending on the
' SDKLIBV401 compile constant. Most serializers catch every exception and return "" or Nothing
' instead.
Imports System
Imports System.Text
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports System.IO


Imports DataObjectV2 = DRADEVIO.bt.psa.v4.DataObjectV2

#If SDKLIBV401 Then
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV401
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV401
#Else
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV40
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV40
#End If
Namespace Utility
    Partial Public Class CMessageUtility

#Region "機外通報設定(個別設定)"
        ''' <summary>機外通報設定(個別設定) PermanentFax </summary>
        ''' <param name="PermanentFax"></param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <returns>string</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''   
        ''' </history>
        ''' <reference>
        ''' 　　複合機仕様共通定義書 _##複数項目のXML要素追加ルール
        ''' </reference>
        Public Shared Function GetPermanentSettingFaxMessage(ByVal PermanentFax As MFP.Device.AdminSetting.Permanent.CPermanentFax, ByVal MessageNamespace As String) As String
            ' Element order is fixed by these Append calls. Values are written by String.Format, and
            ' the name texts pass through ToSafeHtml first; a Nothing name is written empty.
            Dim xmlstr As StringBuilder = New StringBuilder

            ' Fax is the root of the returned text, which is a bare fragment with no XML
            ' declaration, so the caller must place it inside a larger message.
            xmlstr.Append("<Fax>")
            ' Only Name is escaped and guarded against Nothing; ID is formatted as it stands.
            xmlstr.Append(String.Format("<FaxID><ID>{0}</ID><Name>{1}</Name></FaxID>", PermanentFax.FaxID.ID, ToSafeHtml(If(PermanentFax.FaxID.Name, ""))))

            ' Tti and Rti go into the text unescaped, so any markup characters in them reach the
            ' output unchanged.
            xmlstr.Append(String.Format("<Information><Tti>{0}</Tti><Rti>{1}</Rti></Information>", PermanentFax.Information.Tti, PermanentFax.Information.Rti))

            xmlstr.Append("<FaxSender>")
            xmlstr.Append(String.Format("<Default>{0}</Default>", PermanentFax.FaxSender.DefaultVal))
            xmlstr.Append("<FaxSenderInfoList>")
            ' ArraySize comes before the entries and equals the list count, while each Index is
            ' 1-based. For example, three senders give ArraySize 3 and Index values 1, 2 and 3. An
            ' empty list gives ArraySize 0 and no FaxSenderInfo elements.
            xmlstr.Append(String.Format("<ArraySize>{0}</ArraySize>", PermanentFax.FaxSender.FaxSenderInfoList.Count))
            For i As Integer = 0 To PermanentFax.FaxSender.FaxSenderInfoList.Count - 1
                xmlstr.Append("<FaxSenderInfo>")
                xmlstr.Append(String.Format("<Index>{0}</Index>", i + 1))
                ' Entry is lowercased, so a value such as "True" is written as "true". Entry has
                ' no Nothing guard, so it must be set on every list item or ToLower throws.
                xmlstr.Append(String.Format("<Entry>{0}</Entry>", PermanentFax.FaxSender.FaxSenderInfoList(i).Entry.ToLower()))
                xmlstr.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(If(PermanentFax.FaxSender.FaxSenderInfoList(i).Name, ""))))
                xmlstr.Append("</FaxSenderInfo>")
            Next
            xmlstr.Append("</FaxSenderInfoList>")
            xmlstr.Append("</FaxSender>")

            xmlstr.Append("<CircuitParameter>")
            ' These circuit values are written as formatted and unescaped, in the order shown.
            xmlstr.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.CircuitParameter.DialType))
            xmlstr.Append(String.Format("<ReceiveType>{0}</ReceiveType>", PermanentFax.CircuitParameter.ReceiveType))
            xmlstr.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.CircuitParameter.NumberOfReceive))
            xmlstr.Append(String.Format("<NumberOfReDial>{0}</NumberOfReDial>", PermanentFax.CircuitParameter.NumberOfReDial))
            xmlstr.Append(String.Format("<IntervalOfReDial>{0}</IntervalOfReDial>", PermanentFax.CircuitParameter.IntervalOfReDial))
            ' Sound is lowercased but CallTime is written as is, so both sit in one OuterTelephone
            ' element.
            xmlstr.Append(String.Format("<OuterTelephone><Sound>{0}</Sound><CallTime>{1}</CallTime></OuterTelephone>" _
                                             , PermanentFax.CircuitParameter.OuterTelephone.Sound.ToLower, PermanentFax.CircuitParameter.OuterTelephone.CallTime))
            ' The flag-like values AutoCircuitChange, AnsweringDevice and the monitor Enable are
            ' lowercased, so each must be non-Nothing.
            xmlstr.Append(String.Format("<AutoCircuitChange>{0}</AutoCircuitChange>", PermanentFax.CircuitParameter.AutoCircuitChange.ToLower))
            xmlstr.Append(String.Format("<AnsweringDevice>{0}</AnsweringDevice>", PermanentFax.CircuitParameter.AnsweringDevice.ToLower))
            xmlstr.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable><Volume>{1}</Volume></CircuitMonitorSound>" _
                                             , PermanentFax.CircuitParameter.CircuitMonitorSound.Enable.ToLower, PermanentFax.CircuitParameter.CircuitMonitorSound.Volume))
            xmlstr.Append("</CircuitParameter>")

            xmlstr.Append("<Forwarding>")
            xmlstr.Append(String.Format("<LineType>{0}</LineType>", PermanentFax.Forwarding.LineType))
            ' LineType and Condition are written in every case, but Kind and its target appear
            ' only when Condition is not "None". A Kind of "Direct" adds To, and "Abbr" or "Group"
            ' adds TargetNo. Any other Kind writes Kind alone.
            If PermanentFax.Forwarding.Condition <> "None" Then
                xmlstr.Append(String.Format("<Kind>{0}</Kind>", PermanentFax.Forwarding.Kind))
                If PermanentFax.Forwarding.Kind = "Direct" Then
                    ' ToInfo is written only for the Direct kind and is not escaped.
                    xmlstr.Append(String.Format("<To>{0}</To>", PermanentFax.Forwarding.ToInfo))
                ElseIf PermanentFax.Forwarding.Kind = "Abbr" Or PermanentFax.Forwarding.Kind = "Group" Then
                    ' For example, Kind "Group" with TargetNo 12 yields
                    ' <Kind>Group</Kind><TargetNo>12</TargetNo> ahead of Condition.
                    xmlstr.Append(String.Format("<TargetNo>{0}</TargetNo>", PermanentFax.Forwarding.TargetNo))
                End If
            End If
            ' Condition decides whether the block above is written, yet its element is placed last
            ' inside Forwarding.
            xmlstr.Append(String.Format("<Condition>{0}</Condition>", PermanentFax.Forwarding.Condition))
            xmlstr.Append("</Forwarding>")

            ' The multi-line block repeats only part of the main circuit parameters: DialType,
            ' NumberOfReceive and the monitor Enable, without Volume.
            xmlstr.Append("<MultiLinesSetting>")

            xmlstr.Append("<CircuitParameter>")
            xmlstr.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter.DialType))
            xmlstr.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter.NumberOfReceive))
            xmlstr.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", PermanentFax.MultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable.ToLower))
            xmlstr.Append("</CircuitParameter>")

            xmlstr.Append("<Function>")
            ' PcFaxSetting is written as is, while the two display flags below are lowercased.
            xmlstr.Append(String.Format("<PcFaxSetting>{0}</PcFaxSetting>", PermanentFax.MultiLinesSetting.MultiLinesFunction.PcFaxSetting))
            xmlstr.Append(String.Format("<NumberDisplay>{0}</NumberDisplay>", PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay.ToLower))
            xmlstr.Append(String.Format("<NameDisplay>{0}</NameDisplay>", PermanentFax.MultiLinesSetting.MultiLinesFunction.NameDisplay.ToLower))
            xmlstr.Append("</Function>")
            ' Line2Setting is wrapped in its own LineSetting element inside MultiLinesSetting.
            xmlstr.Append(String.Format("<LineSetting><Line2Setting>{0}</Line2Setting></LineSetting>", PermanentFax.MultiLinesSetting.LineSetting.Line2Setting))

            ' MultiLinesFaxID closes the multi-line block just before the Fax root is closed.
            xmlstr.Append(String.Format("<MultiLinesFaxID>{0}</MultiLinesFaxID>", PermanentFax.MultiLinesSetting.MultiLinesFaxID))
            xmlstr.Append("</MultiLinesSetting>")

            xmlstr.Append("</Fax>")
            Return xmlstr.ToString
        End Function

#End Region

#Region "機外通報設定(管理者)"
        ''' <summary>機外通報設定(管理者) Admin </summary>
        ''' <param name="Admin">機外通報設定(システム)オブジェクト</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <returns>string</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''   
        ''' </history>
        ''' <reference>
        ''' 　　複合機仕様共通定義書 _##複数項目のXML要素追加ルール
        ''' </reference>
        Public Shared Function GetPermanentSettingAdminMessage(ByVal Admin As DataObject.Device.AdminSetting.Permanent.CAdmin, ByVal MessageNamespace As String, ByVal isSSL As Boolean) As String
            ' The admin fragment has up to three child elements, all escaped through ToSafeHtml.
            Dim xmlStr As StringBuilder = New StringBuilder

            xmlStr.Append("<Admin>")
            ' Text fields pass through ToSafeHtml here, as in the fax message.
            xmlStr.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(Admin.Name)))
            xmlStr.Append(String.Format("<InternalTelephone>{0}</InternalTelephone>", ToSafeHtml(Admin.InternalTelephone)))
            ' When isSSL is True, Address is left out entirely, so the fragment carries only Name
            ' and InternalTelephone.
            If Not isSSL Then
                xmlStr.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(Admin.Address)))
            End If
            xmlStr.Append("</Admin>")
            Return xmlStr.ToString
        End Function
#End Region


#Region "機外通報設定(システム)"
        ''' <summary>機外通報設定(システム) System </summary>
        ''' <param name="SystemPermanentSetting">機外通報設定(システム)オブジェクト</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <returns>string</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''   
        ''' </history>
        ''' <reference>
        ''' 　　複合機仕様共通定義書 _##複数項目のXML要素追加ルール
        ''' </reference>
        Public Shared Function GetPermanentSettingSystemMessage(ByVal SystemPermanentSetting As DataObject.Device.AdminSetting.Permanent.CSystemPermanentSetting, ByVal MessageNamespace As String) As String
            Dim xmlStr As StringBuilder = New StringBuilder

            ' The system fragment nests Name and Address inside DeviceNameAddrSetting, with both
            ' values escaped.
            xmlStr.Append("<System>")
            xmlStr.Append("<DeviceNameAddrSetting>")
            xmlStr.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Name)))
            xmlStr.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Address)))
            xmlStr.Append("</DeviceNameAddrSetting>")
            xmlStr.Append("</System>")
            Return xmlStr.ToString
        End Function
#End Region

#Region "省電力設定"
        ''' <summary>省電力設定 Power </summary>
        ''' <param name="Power">機外通報設定(システム)オブジェクト</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <returns>string</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''   
        ''' </history>
        ''' <reference>
        ''' 　　複合機仕様共通定義書 _##複数項目のXML要素追加ルール
        ''' </reference>
        Public Shared Function GetPermanentSettingPowerMessage(ByVal Power As DataObject.Device.AdminSetting.Permanent.CPower, ByVal MessageNamespace As String) As String
            Dim xmlStr As StringBuilder = New StringBuilder

            xmlStr.Append("<Power>")
            ' LowPower's Value is written unescaped, and SleepMode's Enable is lowercased, so
            ' Enable must not be Nothing.
            xmlStr.Append(String.Format("<LowPower><Value>{0}</Value></LowPower>", Power.LowPower.Value))
            xmlStr.Append("<SleepMode>")
            xmlStr.Append(String.Format("<Enable>{0}</Enable>", Power.SleepMode.Enable.ToLower()))
            xmlStr.Append(String.Format("<Value>{0}</Value>", Power.SleepMode.Value))
            xmlStr.Append("</SleepMode>")
            ' SavePowerKey is written directly under Power, after the SleepMode block.
            xmlStr.Append(String.Format("<SavePowerKey>{0}</SavePowerKey>", Power.SavePowerKey))
            xmlStr.Append("</Power>")
            Return xmlStr.ToString
        End Function
#End Region

#Region "認証・局認証ユーザー設定"
        ''' <summary>認証・局認証ユーザー設定 userauth </summary>
        ''' <param name="AuthUserSetting">認証・局認証ユーザー設定オブジェクト</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <returns>string</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''   
        ''' </history>
        ''' <reference>
        ''' 　　複合機仕様共通定義書 _##複数項目のXML要素追加ルール
        ''' </reference>
        Public Shared Function GetAuthUserSettingMessage(ByVal AuthUserSetting As DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByVal MessageNamespace As String, ByVal HasTrack As Boolean) As String
            ' Every Nothing assignment below is made on the object returned by Copy rather than on
            ' the argument.
            Dim XmlUserAuthProperty As DataObject.Device.UserAuth.Parameter.CAuthUserSetting = AuthUserSetting.Copy()

            Try

                ' Public users always send OverWritePassword "false" and never send track data. A
                ' Nothing UserType makes Equals throw, which lands in the Catch and returns "".
                If XmlUserAuthProperty.UserType.Equals("Public") Then
                    XmlUserAuthProperty.OverWritePassword = "false"

                    XmlUserAuthProperty.TrackID = Nothing
                    XmlUserAuthProperty.TrackName = Nothing
                Else
                    ' For other users, only one of TrackID and TrackName survives. For example,
                    ' TrackID "5" with TrackName "Sales" sends only TrackName, while TrackID "5"
                    ' with TrackName "" sends only TrackID. VB's = treats Nothing as equal to "",
                    ' so a Nothing name takes the empty branch.
                    If XmlUserAuthProperty.TrackID = "" Then
                        XmlUserAuthProperty.TrackID = Nothing
                    End If
                    If XmlUserAuthProperty.TrackName = "" Then
                        XmlUserAuthProperty.TrackName = Nothing
                    Else
                        XmlUserAuthProperty.TrackID = Nothing
                    End If
                    ' HasTrack False overrides the choice above and drops both track values.
                    If Not HasTrack Then
                        XmlUserAuthProperty.TrackID = Nothing
                        XmlUserAuthProperty.TrackName = Nothing
                    End If
                End If

                ' Card and biometric authentication data are set to Nothing for every user type
                ' before serialization.
                XmlUserAuthProperty.CardAuthData = Nothing
                XmlUserAuthProperty.BiometricAuthData = Nothing

                ' Each limit keeps its value only while its IsLimitOn is set. For example, BwPrint
                ' with IsLimitOn False and Limit 500 has Limit reset to Nothing. The same rule
                ' repeats for box, color and total print limits.
                If Not XmlUserAuthProperty.BoxNumberLimit.IsLimitOn Then
                    XmlUserAuthProperty.BoxNumberLimit.Limit = Nothing
                End If

                If Not XmlUserAuthProperty.BwPrint.IsLimitOn Then
                    XmlUserAuthProperty.BwPrint.Limit = Nothing
                End If

                If Not XmlUserAuthProperty.ColorPrint.IsLimitOn Then
                    XmlUserAuthProperty.ColorPrint.Limit = Nothing
                End If

                If Not XmlUserAuthProperty.TotalPrint.IsLimitOn Then
                    XmlUserAuthProperty.TotalPrint.Limit = Nothing
                End If

                ' This second Public check clears IconID and AuthNo. It calls Equals on the
                ' literal, so a Nothing UserType cannot throw here.
                If "Public".Equals(XmlUserAuthProperty.UserType) Then
                    XmlUserAuthProperty.IconID = Nothing
                    XmlUserAuthProperty.AuthNo = Nothing
                End If

                ' An empty IconID is treated the same as a missing one.
                If Not XmlUserAuthProperty.IconID Is Nothing AndAlso XmlUserAuthProperty.IconID.Length = 0 Then
                    XmlUserAuthProperty.IconID = Nothing
                End If

                Dim strxml As String
                ' The trimmed copy is serialized under MessageNamespace; every member set to
                ' Nothing above was changed only on that copy.
                strxml = CXmlSerializeUtility.GetSerializedXml(XmlUserAuthProperty, GetType(DataObject.Device.UserAuth.Parameter.CAuthUserSetting), MessageNamespace)
                ' ArraySize is inserted as text in front of the first <ReferLicenceGroup> tag
                ' only. With two groups, "...<ReferLicenceGroup>" becomes
                ' "...<ArraySize>2</ArraySize><ReferLicenceGroup>". If the tag is absent, IndexOf
                ' gives -1 and nothing is inserted.
                Dim insertIndex As Integer = strxml.IndexOf("<ReferLicenceGroup>")
                If insertIndex > 0 Then
                    strxml = strxml.Insert(insertIndex, String.Format("<ArraySize>{0}</ArraySize>", XmlUserAuthProperty.ReferLicence.ReferGroupSetting.ReferGroupList.Count))
                End If
                Return strxml

            Catch ex As Exception
                ' Any failure, including a Nothing sub-object such as ReferLicence, returns an
                ' empty string instead of an exception.
                Return ""
            Finally


            End Try

        End Function
#End Region

#Region "認証・認証デバイスセットリクエストメッセージの生成"
        ''' <summary>認証・認証デバイスセットリクエストメッセージの生成 </summary>
        ''' <param name="AuthDeviceSetting">認証・認証デバイスセット</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <returns>string</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''   
        ''' </history>
        ''' <reference>
        ''' 　　複合機仕様共通定義書
        ''' </reference>
        Public Shared Function GetAuthDeviceSettingMessage(ByVal AuthDeviceSetting As DataObject.Device.AdminSetting.Permanent.CAuthDeviceSetting, ByVal MessageNamespace As String) As String
            Dim stream_r As StringWriter = New StringWriter()
            Dim deviceSetting As DataObject.Device.AdminSetting.Permanent.CAuthDeviceSetting
            ' SecurityLevel and the blocks cleared in the Select Case are set to Nothing on this
            ' copy, not on the caller's AuthDeviceSetting.
            deviceSetting = AuthDeviceSetting.Copy()
            Try
                'メッセージ生成②
                deviceSetting.BiometricAuthSetting.SecurityLevel = Nothing

                ' Each authentication type keeps only the blocks that apply to it. A type not
                ' listed here is serialized with every block except SecurityLevel.
                ' None keeps the biometric block without BioActionSetting.
                Select Case deviceSetting.AuthDataType
                    Case DataObject.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                        deviceSetting.CardAuthSetting = Nothing
                        deviceSetting.BiometricAuthSetting.BioActionSetting = Nothing
                End Select

                Dim strxml As String
                ' The device setting is serialized only after the per-type trimming has been
                ' applied.
                strxml = CXmlSerializeUtility.GetSerializedXml(deviceSetting, GetType(DataObject.Device.AdminSetting.Permanent.CAuthDeviceSetting), MessageNamespace)

                Return strxml

            Catch ex As Exception
                ' Serialization errors return "" rather than propagating to the caller.
                Return ""
            Finally
                If Not stream_r Is Nothing Then
                    stream_r.Close()
                End If

            End Try
        End Function
#End Region

#Region "トラック設定"
        ''' <summary>トラック設定 TrackSetting </summary>
        ''' <param name="TrackSetting">トラック設定オブジェクト</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <returns>string</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''   
        ''' </history>
        ''' <reference>
        ''' 　　複合機仕様共通定義書 _##複数項目のXML要素追加ルール
        ''' </reference>
        Public Shared Function GetTrackSettingMessage(ByVal TrackSetting As DataObject.Device.UserAuth.Parameter.CTrackSetting, ByVal MessageNamespace As String) As String
            ' The track copy gets the same limit rule as user settings: a limit is kept only when
            ' IsLimitOn is set. There is no user-type or track-field logic here.
            Dim XmlUserAuthProperty As DataObject.Device.UserAuth.Parameter.CTrackSetting = TrackSetting.Copy()

            Try
                If Not XmlUserAuthProperty.BoxNumberLimit.IsLimitOn Then
                    XmlUserAuthProperty.BoxNumberLimit.Limit = Nothing
                End If

                If Not XmlUserAuthProperty.BwPrint.IsLimitOn Then
                    XmlUserAuthProperty.BwPrint.Limit = Nothing
                End If

                If Not XmlUserAuthProperty.ColorPrint.IsLimitOn Then
                    XmlUserAuthProperty.ColorPrint.Limit = Nothing
                End If

                If Not XmlUserAuthProperty.TotalPrint.IsLimitOn Then
                    XmlUserAuthProperty.TotalPrint.Limit = Nothing
                End If

                Dim strxml As String
                ' The track copy is serialized under MessageNamespace; the cleared limits were
                ' changed only on that copy.
                strxml = CXmlSerializeUtility.GetSerializedXml(XmlUserAuthProperty, GetType(DataObject.Device.UserAuth.Parameter.CTrackSetting), MessageNamespace)
                Return strxml
            Catch ex As Exception
                ' Any exception, such as a Nothing limit object, returns "".
                Return ""
            Finally

            End Try

        End Function
#End Region


        ''' <summary>ボックスIDの抽出 </summary>
        ''' <param name="xmlMessage">xmlデータ</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        '''   
        ''' </history>
        ''' <reference>
        ''' 　　複合機仕様共通定義書
        ''' </reference>
        Public Shared Function ExtractBoxID(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String

            ' The resolver is cleared before loading, so external resources referenced by the
            ' message are not fetched. LoadXml sits outside the Try, so malformed XML throws to
            ' the caller.
            Dim doc As XmlDocument = New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim ns As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode

            Try
                ' The query has no prefix and is not given the namespace manager. It returns the
                ' first text child of the first BoxID element in no namespace.
                node = doc.SelectSingleNode("//BoxID/text()")
            Catch excep As Exception
                node = Nothing
            End Try

            ' A missing BoxID, or one with no text child such as <BoxID/>, yields "".
            If node Is Nothing Then
                Return ""
            Else
                Return node.Value
            End If
        End Function

        ''' <summary>
        ''' バックアップデータ取得XMLをデシリアライズする
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns>CDevRptSetPackageDataResultオブジェクト</returns>
        Public Shared Function SetDevRptSetPackageDataResult(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Message.CDevRptSetPackageDataResult
            ' The resolver is cleared as in ExtractBoxID, and a load failure also propagates from
            ' here.
            Dim doc As XmlDocument = New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim ns As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            Dim packageDataResult As Message.CDevRptSetPackageDataResult

            Try
                ' This query uses the m prefix bound to MessageNamespace, so the result element
                ' must be in that namespace.
                node = doc.SelectSingleNode("//m:DevRptSetPackageDataResult", ns)
                ' If no element matched, node is Nothing and OuterXml throws. The Catch then
                ' returns Nothing, as it does for a deserialization failure.
                packageDataResult = CXmlSerializeUtility.GetDeserializedObject(node.OuterXml, GetType(Message.CDevRptSetPackageDataResult), MessageNamespace)
            Catch ex As Exception
                node = Nothing
                packageDataResult = Nothing
            End Try

            Return packageDataResult

        End Function



        ''' <summary>略称リストにボックスID・Name情報をセットする </summary>
        ''' <param name="abbrlist">略称リスト</param>
        ''' <param name="boxlist">ボックスリスト</param>
        ''' <remarks></remarks>
        ''' <history>
        '''   全て
        ''' </history>
        Public Shared Sub SetBoxNameToAbbr(ByVal abbrlist As DataObject.Device.Address.CAbbrCollection, ByVal boxlist As DataObject.Device.Box.CUserBoxList)

            ' A Nothing abbreviation list or box list leaves everything unchanged.
            If abbrlist Is Nothing Then
                Return
            End If

            If boxlist Is Nothing Then
                Return
            End If

            ' The table maps BoxID to box name. When two boxes share a BoxID, the later one in the
            ' list wins. Hashtable rejects Nothing keys, so every BoxID must be set.
            Dim boxHash As Hashtable = New Hashtable()

            For Each box As DataObject.Device.Box.CBoxInfo In boxlist
                boxHash(box.BoxID) = box.Name
            Next

            For Each abbr As DataObject.Device.Address.CAbbr In abbrlist

                ' Only abbreviations in box send mode whose BoxID is in the table are updated; all
                ' others keep their current name.
                If abbr.IsSendModeTypeBox() = True AndAlso boxHash.ContainsKey(abbr.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                    ' Convert.ToString turns a Nothing box name into "".
                    abbr.SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(boxHash(abbr.SendConfiguration.AddressInfo.BoxMode.BoxID))
                End If

            Next
        End Sub

        ''' <summary>
        ''' Returns "" for a missing node, otherwise its Value. An element node's Value is Nothing,
        ''' so callers pass text or attribute nodes.
        ''' </summary>
        Private Shared Function isNullStr(ByVal node As System.Xml.XmlNode) As String

            If node Is Nothing Then
                Return ""
            Else
                Return node.Value
            End If
        End Function

        ''' <summary>
        ''' Removes the first element with the given name by plain string search, accepting either
        ''' "b" or "&lt;b&gt;". For example, delTag("&lt;a&gt;&lt;b&gt;1&lt;/b&gt;&lt;/a&gt;", "b")
        ''' finds "&lt;b&gt;" at 3 and "&lt;/b&gt;" ending at 11, then removes 8 characters, giving
        ''' "&lt;a&gt;&lt;/a&gt;".
        ''' </summary>
        Private Shared Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String
            'function内変数の宣言
            Dim dummy_int As Integer = 0
            Dim end_int As Integer = 0
            Dim endTag_str As String = ""

            ' Only a name without a leading "<" is wrapped, so "b" becomes "<b>". A start tag with
            ' attributes never matches the exact text. An empty name makes Substring throw.
            If deleteTag.Substring(0, 1) <> "<" Then
                deleteTag = "<" & deleteTag & ">"
            End If

            dummy_int = xmlString.IndexOf(deleteTag)
            endTag_str = deleteTag
            ' Inserting "/" after the first character turns "<b>" into "</b>".
            endTag_str = endTag_str.Insert(1, "/") '終了タグは「/」が指定の位置に追加されると補間するための変換

            ' The first closing tag anywhere is used, so nested elements with the same name are
            ' cut at the inner end. A missing closing tag makes end_int fall before dummy_int, and
            ' Remove then throws.
            end_int = xmlString.IndexOf(endTag_str) + endTag_str.Length

            ' When the start tag is absent, the only remaining form removed is the self-closing
            ' one with a space.
            If dummy_int = -1 Then
                'Sub要素が空の場合、終了タグが「/」前にスペースが入る2パターンあるため、チェックする。
                'このスペースは補間で追加されたもの
                Dim chkSpace As String = deleteTag
                ' "<b>" becomes "<b />", the spaced form of an empty element. Unlike the normal
                ' path, Replace removes every occurrence.
                chkSpace = chkSpace.Insert(chkSpace.Length - 1, " /")

                If xmlString.IndexOf(chkSpace) >= 0 Then
                    xmlString = xmlString.Replace(chkSpace, "")
                End If


                Return xmlString
            Else
                xmlString = xmlString.Remove(dummy_int, end_int - dummy_int)
            End If

            Return xmlString
        End Function

        ''' <summary>
        ''' Works like delTag but puts repString where the element was. For example,
        ''' replaceTag("&lt;a&gt;&lt;b&gt;1&lt;/b&gt;&lt;/a&gt;", "b", "&lt;c/&gt;") gives
        ''' "&lt;a&gt;&lt;c/&gt;&lt;/a&gt;".
        ''' </summary>
        Private Shared Function replaceTag(ByVal xmlString As String, ByVal deleteTag As String, ByVal repString As String) As String
            'function内変数の宣言
            Dim dummy_int As Integer = 0
            Dim end_int As Integer = 0
            Dim endTag_str As String = ""

            If deleteTag.Substring(0, 1) <> "<" Then
                deleteTag = "<" & deleteTag & ">"
            End If

            dummy_int = xmlString.IndexOf(deleteTag)
            endTag_str = deleteTag
            endTag_str = endTag_str.Insert(1, "/") '終了タグは「/」が指定の位置に追加されると補間するための変換

            end_int = xmlString.IndexOf(endTag_str) + endTag_str.Length

            ' Unlike delTag, no self-closing form is checked, so a missing start tag returns the
            ' input unchanged.
            If dummy_int = -1 Then
                Return xmlString
            Else
                xmlString = xmlString.Remove(dummy_int, end_int - dummy_int)
                xmlString = xmlString.Insert(dummy_int, repString)
            End If

            Return xmlString
        End Function

        ''' <summary>デバイスネットワーク設定(Appletalk)オブジェクトからXML文字列を取得する </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        ''' <remarks>基本的にはXmlSerializeUtilityから取得すればよい（createSerializedMessageを参昭）が、取得（データベースへの登録）前にシリアライズ設定を調整する</remarks>
        Public Shared Function GetDeviceNetworkSetting_Appletalk(ByVal target As DataObject.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try

                ' Only the AppleTalk sub-object is serialized, not the whole network setting.
                Dim result = CXmlSerializeUtility.GetSerializedXml(target.AppleTalk, GetType(DataObject.Device.AdminSetting.Network.CAppleTalk), MessageNamespace)
                Return result

            Catch ex As Exception
                ' Errors here return Nothing, whereas the authentication builders return "".
                Return Nothing
            End Try

        End Function

        ''' <summary>デバイスネットワーク設定(Bonjour)オブジェクトからXML文字列を取得する </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        ''' <remarks>基本的にはXmlSerializeUtilityから取得すればよい（createSerializedMessageを参昭）が、取得（データベースへの登録）前にシリアライズ設定を調整する</remarks>
        Public Shared Function GetDeviceNetworkSetting_Bonjour(ByVal target As DataObject.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try

                ' Only the Bonjour sub-object is serialized, with the same Nothing-on-error
                ' result.
                Dim result = CXmlSerializeUtility.GetSerializedXml(target.Bonjour, GetType(DataObject.Device.AdminSetting.Network.CBonjour), MessageNamespace)
                Return result

            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        ''' <summary>デバイスネットワーク設定(Filtering)オブジェクトからXML文字列を取得する </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        ''' <remarks>基本的にはXmlSerializeUtilityから取得すればよい（createSerializedMessageを参昭）が、取得（データベースへの登録）前にシリアライズ設定を調整する</remarks>
        Public Shared Function GetDeviceNetworkSetting_Filtering(ByVal target As DataObject.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            'XmlDocumentオブジェクト
            Dim doc_r As New XmlDocument
            'Namespaceオブジェクト
            Dim ns_r As XmlNamespaceManager
            Dim nodelist As XmlNodeList
            Dim serializeStrXml As String
            Dim addressRangeList As XmlNode
            Try

                ' The IP filtering object is serialized first, then reparsed so ArraySize elements
                ' can be added.
                serializeStrXml = CXmlSerializeUtility.GetSerializedXml(target.IPFiltering, GetType(DataObject.Device.AdminSetting.Network.CIPFiltering), MessageNamespace)

                ' A parse failure here reaches the outer Catch and returns Nothing.
                doc_r.LoadXml(serializeStrXml)
                ns_r = New XmlNamespaceManager(doc_r.NameTable)
                ns_r.AddNamespace("m", MessageNamespace)

                Try
                    ' ArraySize is inserted as the first child of the list holding the first
                    ' Admission AddressRange. Its value counts every such AddressRange in the
                    ' document; with three ranges it is 3. An empty list gets no ArraySize.
                    nodelist = doc_r.SelectNodes("//Admission/AddressRangeList/AddressRange")
                    If nodelist.Count > 0 Then
                        addressRangeList = nodelist(0).ParentNode
                        Dim count As XmlElement = doc_r.CreateElement("ArraySize")
                        count.InnerText = nodelist.Count.ToString()
                        addressRangeList.InsertBefore(count, addressRangeList.FirstChild)
                    End If
                    ' Rejection ranges are counted and prefixed the same way, independently of
                    ' Admission.
                    nodelist = doc_r.SelectNodes("//Rejection/AddressRangeList/AddressRange")
                    If nodelist.Count > 0 Then
                        addressRangeList = nodelist(0).ParentNode
                        Dim count As XmlElement = doc_r.CreateElement("ArraySize")
                        count.InnerText = nodelist.Count.ToString()
                        addressRangeList.InsertBefore(count, addressRangeList.FirstChild)
                    End If
                    ' Only the content inside Filtering is returned, so the Filtering element
                    ' itself is dropped. If any step in this inner Try fails, the error is
                    ' swallowed and the unmodified serialized XML is returned.
                    serializeStrXml = doc_r.SelectSingleNode("//Filtering").InnerXml
                Catch ex As Exception

                End Try
                Return serializeStrXml

            Catch ex As Exception
                Return Nothing

            Finally
                '開放
                nodelist = Nothing
                addressRangeList = Nothing
                doc_r = Nothing
            End Try

        End Function

        ''' <summary>デバイスネットワーク設定(FtpClient)オブジェクトからXML文字列を取得する </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        ''' <remarks>基本的にはXmlSerializeUtilityから取得すればよい（createSerializedMessageを参昭）が、取得（データベースへの登録）前にシリアライズ設定を調整する</remarks>
        Public Shared Function GetDeviceNetworkSetting_FtpClient(ByVal target As DataObject.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try

                ' Only the FtpClient sub-object is serialized, and errors return Nothing.
                Dim result = CXmlSerializeUtility.GetSerializedXml(target.FtpClient, GetType(DataObject.Device.AdminSetting.Network.CFtpClient), MessageNamespace)
                Return result

            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        ''' <summary>デバイスネットワーク設定(Ftpd)オブジェクトからXML文字列を取得する </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        ''' <remarks>基本的にはXmlSerializeUtilityから取得すればよい（createSerializedMessageを参昭）が、取得（データベースへの登録）前にシリアライズ設定を調整する</remarks>
        Public Shared Function GetDeviceNetworkSetting_Ftpd(ByVal target As DataObject.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try

                ' Only the Ftpd sub-object is serialized, and errors return Nothing, matching the
                ' other network getters.
                Dim result = CXmlSerializeUtility.GetSerializedXml(target.Ftpd, GetType(DataObject.Device.AdminSetting.Network.CFtpd), MessageNamespace)
                Return result

            Catch ex As Exception
                Return Nothing
            End Try

        End Function

    End Class


End Namespace
