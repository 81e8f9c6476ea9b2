' Builds XML message fragments for device admin settings and user authentication, in one of two
' ways. Some methods append tags to a StringBuilder by hand in a fixed element order. Others take
' a Copy of a settings object, set members that must not be sent to Nothing, serialize it through
' CXmlSerializeUtility, and then patch the resulting string with counts or tag rewrites. The
' serializing methods catch every exception and return an empty string or Nothing, while the
' hand-built ones let a Nothing sub-object throw to the caller. ExtractBoxID and
' SetDevRptSetPackageDataResult read received XML with XmlDocument. SetBoxNameToAbbr copies box
' names into abbreviated-address entries in place, and delTag and replaceTag cut a tagged element
' out of raw XML text.
Imports System.Text
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.Utility.Message.Response
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Job

Imports DRADEVIO.bt.psa.v4.Utility.Message.Common

Namespace Utility

    Partial Public Class CMessageUtility
        ''' <summary>
        ''' Writes the element count first and then one WorkingDay element per item, in collection
        ''' order. An empty collection therefore gives
        ''' &lt;WorkingDaySettingList&gt;&lt;ArraySize&gt;0&lt;/ArraySize&gt;&lt;/WorkingDaySettingList&gt;.
        ''' </summary>
        Public Shared Function GetWorkingDaySettingListMessage(ByVal WorkingDaySettingCollection As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWorkingDaySettingCollection,
                                        ByVal MessageNamespace As String) As String
            Dim buf As New System.Text.StringBuilder
            buf.Append("<WorkingDaySettingList>")
            buf.Append(String.Format("<ArraySize>{0}</ArraySize>", WorkingDaySettingCollection.Count))
            For Each WorkingDaySettingItem As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWorkingDay In WorkingDaySettingCollection
                buf.Append("<WorkingDay>")
                buf.Append(String.Format("<Day>{0}</Day>", WorkingDaySettingItem.Day))
                ' Enable is a string, and ToLower turns a value such as "True" into "true". There
                ' is no Try in this method, so a Nothing Enable throws to the caller.
                buf.Append(String.Format("<Enable>{0}</Enable>", WorkingDaySettingItem.Enable.ToLower))
                buf.Append("</WorkingDay>")
            Next
            buf.Append("</WorkingDaySettingList>")
            Return buf.ToString
        End Function
        ''' <summary>
        ''' Builds the whole Fax element by hand. The child order is FaxID, Information, FaxSender,
        ''' CircuitParameter, Forwarding and then MultiLinesSetting. Every sub-object reached here
        ''' must be non-Nothing, since nothing is caught.
        ''' </summary>
        Public Shared Function GetPermanentSettingFaxMessage(ByVal PermanentFax As DataObjectV422.Device.AdminSetting.Permanent.CPermanentFax,
                                     ByVal MessageNamespace As String) As String

            Dim buf As New System.Text.StringBuilder
            buf.Append("<Fax>")
            ' Only the FaxID name goes through ToSafeHtml; the ID is inserted as stored.
            buf.Append(String.Format("<FaxID><ID>{0}</ID><Name>{1}</Name></FaxID>", PermanentFax.FaxID.ID, ToSafeHtml(PermanentFax.FaxID.Name)))

            ' Tti, PrintReceiversName and Rti are inserted as stored, with no ToSafeHtml or
            ' ToLower.
            buf.Append(String.Format("<Information><Tti>{0}</Tti><PrintReceiversName>{1}</PrintReceiversName><Rti>{2}</Rti></Information>",
                         PermanentFax.Information.Tti, PermanentFax.Information.PrintReceiversName, PermanentFax.Information.Rti))

            buf.Append("<FaxSender>")
            buf.Append(String.Format("<Default>{0}</Default>", PermanentFax.FaxSender.DefaultVal))
            buf.Append("<FaxSenderInfoList>")
            ' ArraySize takes the list Count, so it always matches the number of FaxSenderInfo
            ' elements written by the loop.
            buf.Append(String.Format("<ArraySize>{0}</ArraySize>", PermanentFax.FaxSender.FaxSenderInfoList.Count))
            For Index As Integer = 0 To PermanentFax.FaxSender.FaxSenderInfoList.Count - 1
                buf.Append("<FaxSenderInfo>")
                ' The loop index is zero-based but written one-based, so the first sender is
                ' emitted with <Index>1</Index>.
                buf.Append(String.Format("<Index>{0}</Index>", Index + 1))
                buf.Append(String.Format("<Entry>{0}</Entry>", PermanentFax.FaxSender.FaxSenderInfoList(Index).Entry.ToLower))
                ' Sender names go through ToSafeHtml, while Entry is only lowercased.
                buf.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(PermanentFax.FaxSender.FaxSenderInfoList(Index).Name)))
                buf.Append("</FaxSenderInfo>")
            Next
            buf.Append("</FaxSenderInfoList>")
            buf.Append("</FaxSender>")

            buf.Append("<CircuitParameter>")
            buf.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.CircuitParameter.DialType))
            buf.Append(String.Format("<ReceiveType>{0}</ReceiveType>", PermanentFax.CircuitParameter.ReceiveType))
            buf.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.CircuitParameter.NumberOfReceive))
            buf.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.CircuitParameter.TimeOfReceive))
            buf.Append(String.Format("<NumberOfReDial>{0}</NumberOfReDial>", PermanentFax.CircuitParameter.NumberOfReDial))
            buf.Append(String.Format("<IntervalOfReDial>{0}</IntervalOfReDial>", PermanentFax.CircuitParameter.IntervalOfReDial))
            ' Sound is lowercased and CallTime is written as stored, both inside a single
            ' OuterTelephone element.
            buf.Append(String.Format("<OuterTelephone><Sound>{0}</Sound><CallTime>{1}</CallTime></OuterTelephone>",
                         PermanentFax.CircuitParameter.OuterTelephone.Sound.ToLower, PermanentFax.CircuitParameter.OuterTelephone.CallTime))
            buf.Append(String.Format("<AutoCircuitChange>{0}</AutoCircuitChange>", PermanentFax.CircuitParameter.AutoCircuitChange.ToLower))
            buf.Append(String.Format("<AnsweringDevice>{0}</AnsweringDevice>", PermanentFax.CircuitParameter.AnsweringDevice.ToLower))
            buf.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable><Volume>{1}</Volume></CircuitMonitorSound>",
                         PermanentFax.CircuitParameter.CircuitMonitorSound.Enable.ToLower, PermanentFax.CircuitParameter.CircuitMonitorSound.Volume))
            buf.Append(String.Format("<ExternalPhoneSeparation>{0}</ExternalPhoneSeparation>", PermanentFax.CircuitParameter.ExternalPhoneSeparation))
            buf.Append("</CircuitParameter>")

            buf.Append("<Forwarding>")
            buf.Append(String.Format("<LineType>{0}</LineType>", PermanentFax.Forwarding.LineType))

            ' if Condition=None, Kind,To,TargetNo need Omit.
            If PermanentFax.Forwarding.Condition <> "None" Then

                ' Kind and its target appear only when Condition is not "None". For example, Kind
                ' "Abbr" gives <Kind>Abbr</Kind><TargetNo>…</TargetNo> with no To element. Kind
                ' "Direct" writes ToInfo as <To>. Any other Kind writes Kind alone.
                buf.Append(String.Format("<Kind>{0}</Kind>", PermanentFax.Forwarding.Kind))
                If PermanentFax.Forwarding.Kind = "Direct" Then
                    buf.Append(String.Format("<To>{0}</To>", PermanentFax.Forwarding.ToInfo))

                ElseIf PermanentFax.Forwarding.Kind = "Abbr" Or PermanentFax.Forwarding.Kind = "Group" Then
                    buf.Append(String.Format("<TargetNo>{0}</TargetNo>", PermanentFax.Forwarding.TargetNo))

                End If
            End If
            ' Condition is written after the optional children even when it is "None". In that
            ' case Forwarding holds only LineType and Condition.
            buf.Append(String.Format("<Condition>{0}</Condition>", PermanentFax.Forwarding.Condition))
            buf.Append("</Forwarding>")


            ' This second CircuitParameter is a reduced set. It has no ReceiveType, redial or
            ' outer-telephone elements, and its CircuitMonitorSound holds only Enable.
            buf.Append("<MultiLinesSetting>")
            buf.Append("<CircuitParameter>")
            buf.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter.DialType))
            buf.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter.NumberOfReceive))
            buf.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter.TimeOfReceive))
            buf.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>",
                                     PermanentFax.MultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable.ToLower))
            buf.Append("</CircuitParameter>")
            buf.Append("<Function>")
            buf.Append(String.Format("<PcFaxSetting>{0}</PcFaxSetting>", PermanentFax.MultiLinesSetting.MultiLinesFunction.PcFaxSetting))
            buf.Append(String.Format("<NumberDisplay>{0}</NumberDisplay>", PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay.ToLower))
            buf.Append(String.Format("<NameDisplay>{0}</NameDisplay>", PermanentFax.MultiLinesSetting.MultiLinesFunction.NameDisplay.ToLower))
            buf.Append("</Function>")
            buf.Append(String.Format("<LineSetting><Line2Setting>{0}</Line2Setting></LineSetting>",
                                      PermanentFax.MultiLinesSetting.LineSetting.Line2Setting))

            ' MultiLinesFaxID is written as stored, directly under MultiLinesSetting.
            buf.Append(String.Format("<MultiLinesFaxID>{0}</MultiLinesFaxID>", PermanentFax.MultiLinesSetting.MultiLinesFaxID))

            buf.Append("</MultiLinesSetting>")

            buf.Append("</Fax>")

            Return buf.ToString
        End Function

        ''' <summary>
        ''' Writes the three admin contact fields, each passed through ToSafeHtml, inside a single
        ''' Admin element.
        ''' </summary>
        Public Shared Function GetPermanentSettingAdminMessage(ByVal Admin As DataObjectV422.Device.AdminSetting.Permanent.CAdmin,
                                     ByVal MessageNamespace As String, ByVal isSSL As Boolean) As String

            Dim buf As New System.Text.StringBuilder
            buf.Append("<Admin>")
            buf.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(Admin.Name)))
            buf.Append(String.Format("<InternalTelephone>{0}</InternalTelephone>", ToSafeHtml(Admin.InternalTelephone)))
            buf.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(Admin.Address)))
            buf.Append("</Admin>")
            Return buf.ToString

        End Function
        ''' <summary>
        ''' Emits only the device name and address, both through ToSafeHtml, nested as
        ''' System/DeviceNameAddrSetting.
        ''' </summary>
        Public Shared Function GetPermanentSettingSystemMessage(ByVal SystemPermanentSetting As DataObjectV422.Device.AdminSetting.Permanent.CSystemPermanentSetting,
                             ByVal MessageNamespace As String) As String

            Dim buf As New System.Text.StringBuilder
            buf.Append("<System>")
            buf.Append("<DeviceNameAddrSetting>")
            buf.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Name)))
            buf.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Address)))
            buf.Append("</DeviceNameAddrSetting>")
            buf.Append("</System>")
            Return buf.ToString


        End Function
        ''' <summary>
        ''' Builds the Power element by hand. SleepMode.Enable is lowercased, but
        ''' AutoPowerOff.Enable is written without ToLower, so its casing comes from the stored
        ''' string.
        ''' </summary>
        Public Shared Function GetPermanentSettingPowerMessage(ByVal Power As DataObjectV422.Device.AdminSetting.Permanent.CPower, ByVal MessageNamespace As String) As String
            Dim buf As New System.Text.StringBuilder
            buf.Append("<Power>")
            buf.Append(String.Format("<LowPower><Value>{0}</Value></LowPower>", Power.LowPower.Value))
            buf.Append("<SleepMode>")
            buf.Append(String.Format("<Enable>{0}</Enable>", Power.SleepMode.Enable.ToLower))
            buf.Append(String.Format("<Value>{0}</Value>", Power.SleepMode.Value))
            buf.Append("</SleepMode>")
            buf.Append(String.Format("<SavePowerKey>{0}</SavePowerKey>", Power.SavePowerKey))
            buf.Append(String.Format("<FaxPowerSave>{0}</FaxPowerSave>", Power.FaxPowerSave))
            buf.Append("<AutoPowerOff>")
            buf.Append(String.Format("<Enable>{0}</Enable>", Power.AutoPowerOff.Enable))
            buf.Append("<Time>")
            ' The power-off time is split into separate Hour and Minute elements under Time.
            buf.Append(String.Format("<Hour>{0}</Hour>", Power.AutoPowerOff.Time.Hour))
            buf.Append(String.Format("<Minute>{0}</Minute>", Power.AutoPowerOff.Time.Minute))
            buf.Append("</Time>")
            buf.Append("</AutoPowerOff>")
            buf.Append("</Power>")
            Return buf.ToString
        End Function

        ''' <summary>
        ''' Every clearing step below is applied to the object returned by Copy, and only that
        ''' object is serialized. Any exception, including one from a Nothing UserType or
        ''' sub-object, makes the method return "".
        ''' </summary>
        Public Shared Function GetAuthUserSettingMessage(ByVal AuthUserSetting As DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting,
                                                         ByVal MessageNamespace As String, ByVal HasTrack As Boolean, ByVal IsDelPassword As Boolean) As String

            Dim result As String
            Dim tmpAuthUserSetting As DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting = AuthUserSetting.Copy
            Try

                ' A Public user never carries a track and is sent with OverWritePassword "false".
                If tmpAuthUserSetting.UserType.Equals("Public") Then
                    tmpAuthUserSetting.OverWritePassword = "false"
                    tmpAuthUserSetting.TrackID = Nothing
                    tmpAuthUserSetting.TrackName = Nothing
                Else
                    ' Set (TrackID = NULL and TrackName = NULL ) in case Changing authority:(Public -> Private without track)
                    If tmpAuthUserSetting.TrackID = "" Then
                        tmpAuthUserSetting.TrackID = Nothing
                    End If
                    tmpAuthUserSetting.TrackID = Nothing
                End If

                ' When HasTrack is False, both track fields are cleared whatever the user type.
                If HasTrack = False Then
                    tmpAuthUserSetting.TrackID = Nothing
                    tmpAuthUserSetting.TrackName = Nothing
                End If

                ' In VB a Nothing string compares equal to "", so this branch covers both empty
                ' and Nothing passwords. A password is set to Nothing only when IsDelPassword is
                ' True; otherwise an empty string is kept.
                If tmpAuthUserSetting.Password = "" Then
                    If IsDelPassword = True Then
                        tmpAuthUserSetting.Password = Nothing
                    End If
                End If

                ' The same rule is applied to each of the four counters: when IsLimitOn is False,
                ' the Limit value is cleared, and when it is True, the Limit is kept.
                If tmpAuthUserSetting.BoxNumberLimit.IsLimitOn = False Then
                    tmpAuthUserSetting.BoxNumberLimit.Limit = Nothing
                End If
                If tmpAuthUserSetting.BwPrint.IsLimitOn = False Then
                    tmpAuthUserSetting.BwPrint.Limit = Nothing
                End If

                If tmpAuthUserSetting.ColorPrint.IsLimitOn = False Then
                    tmpAuthUserSetting.ColorPrint.Limit = Nothing
                End If

                If tmpAuthUserSetting.TotalPrint.IsLimitOn = False Then
                    tmpAuthUserSetting.TotalPrint.Limit = Nothing
                End If

                ' A Public user loses IconID and AuthNo. Any other user type loses
                ' FunctionLimit.EnablePrintColorJobLimit instead.
                If "Public".Equals(tmpAuthUserSetting.UserType) Then
                    tmpAuthUserSetting.IconID = Nothing
                    tmpAuthUserSetting.AuthNo = Nothing
                Else
                    tmpAuthUserSetting.FunctionLimit.EnablePrintColorJobLimit = Nothing
                End If
                ' An empty IconID is treated the same as no IconID.
                If Not tmpAuthUserSetting.IconID Is Nothing AndAlso tmpAuthUserSetting.IconID.Length = 0 Then
                    tmpAuthUserSetting.IconID = Nothing
                End If

                ' After these two checks, CardAuthData and BiometricAuthData are always Nothing in
                ' the serialized copy.
                If Not tmpAuthUserSetting.CardAuthData Is Nothing Then
                    tmpAuthUserSetting.CardAuthData = Nothing
                End If
                If Not tmpAuthUserSetting.BiometricAuthData Is Nothing Then
                    tmpAuthUserSetting.BiometricAuthData = Nothing
                End If

                Dim strXml As String = CXmlSerializeUtility.GetSerializedXml(tmpAuthUserSetting, GetType(DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting), MessageNamespace)
                ' The count goes directly before the first <ReferLicenceGroup> tag. For example,
                ' three entries in ReferGroupList give
                ' <ArraySize>3</ArraySize><ReferLicenceGroup>. When the tag is not found, IndexOf
                ' gives -1 and nothing is inserted.
                Dim index1 As Integer = strXml.IndexOf("<ReferLicenceGroup>")
                If index1 > 0 Then
                    strXml = strXml.Insert(index1, String.Format("<ArraySize>{0}</ArraySize>", tmpAuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count))
                End If

                ' Only the exact self-closing form with a space is rewritten into an explicit open
                ' and close pair.
                strXml = strXml.Replace("<TrackName />", "<TrackName></TrackName>")
                result = strXml
            Catch ex As Exception
                result = ""
            Finally

            End Try

            Return result

        End Function
        ''' <summary>
        ''' Works on a Copy of the setting and clears parts according to AuthDataType before
        ''' serializing. Any exception makes the method return "".
        ''' </summary>
        Public Shared Function GetAuthDeviceSettingMessage(ByVal AuthDeviceSetting As DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting,
                                     ByVal MessageNamespace As String) As String
            Dim sw As New System.IO.StringWriter()
            Dim TmpAuthDeviceSetting As DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting

            Dim result As String
            TmpAuthDeviceSetting = AuthDeviceSetting.Copy
            Try

                ' None clears only CardAuthSetting and CardIDm clears both settings. Every other
                ' listed type clears only BiometricAuthSetting. Values not listed here keep both.
                ' The type is read once here: it is worked out from CardAuthSetting, which may be
                ' cleared below.
                Dim TmpAuthDataType As DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = TmpAuthDeviceSetting.AuthDataType
                Select Case TmpAuthDataType
                    Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                        TmpAuthDeviceSetting.CardAuthSetting = Nothing
                    Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        TmpAuthDeviceSetting.BiometricAuthSetting = Nothing
                    Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        TmpAuthDeviceSetting.BiometricAuthSetting = Nothing
                    Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        TmpAuthDeviceSetting.BiometricAuthSetting = Nothing
                    Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                        TmpAuthDeviceSetting.BiometricAuthSetting = Nothing
                    Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                        TmpAuthDeviceSetting.BiometricAuthSetting = Nothing
                        TmpAuthDeviceSetting.CardAuthSetting = Nothing
                    Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                        TmpAuthDeviceSetting.BiometricAuthSetting = Nothing
                    Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                        TmpAuthDeviceSetting.BiometricAuthSetting = Nothing
                    Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                        TmpAuthDeviceSetting.BiometricAuthSetting = Nothing
                    Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                        TmpAuthDeviceSetting.BiometricAuthSetting = Nothing
                    Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                        TmpAuthDeviceSetting.BiometricAuthSetting = Nothing
                End Select


                ' For every type except None, an empty CardType2 is set to Nothing whenever card
                ' settings remain. Felica has already lost its CardAuthSetting, so it skips this
                ' step.
                If TmpAuthDataType <> DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None _
                    AndAlso Not TmpAuthDeviceSetting.CardAuthSetting Is Nothing Then
                    If TmpAuthDeviceSetting.CardAuthSetting.CardType2 Is Nothing OrElse TmpAuthDeviceSetting.CardAuthSetting.CardType2.Length = 0 Then
                        TmpAuthDeviceSetting.CardAuthSetting.CardType2 = Nothing
                    End If
                End If

                Dim strXml As String = CXmlSerializeUtility.GetSerializedXml(TmpAuthDeviceSetting, GetType(DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting), MessageNamespace)

                ' For Ssfc, the list gets a leading ArraySize, and the CDiscriminationCodeinf
                ' wrapper tags are removed so each code's content sits directly under the list.
                ' For example, two codes give "<DiscriminationCodeList><ArraySize>2</ArraySize>".
                ' The count stays 0 when any object on the path is Nothing.
                If (TmpAuthDataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc) Then
                    Dim DiscriminationCodeList_Count As Integer = 0
                    If Not TmpAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting Is Nothing _
                        AndAlso Not TmpAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc Is Nothing _
                        AndAlso Not TmpAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList Is Nothing Then
                        DiscriminationCodeList_Count = TmpAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Count
                    End If
                    Dim str As String = "<DiscriminationCodeList><ArraySize>" & DiscriminationCodeList_Count & "</ArraySize>"
                    ' Replace acts on every occurrence. A self-closing or missing list tag is not
                    ' matched, so no ArraySize is added in that case.
                    strXml = strXml.Replace("<DiscriminationCodeList>", str)
                    strXml = strXml.Replace("<CDiscriminationCodeinf>", "")
                    strXml = strXml.Replace("</CDiscriminationCodeinf>", "")
                End If
                result = strXml
            Catch ex As Exception
                result = ""
            Finally
                If Not sw Is Nothing Then
                    sw.Close()
                End If
            End Try
            Return result

        End Function
        ''' <summary>
        ''' Get TrackSeting Message
        ''' </summary>
        ''' <param name="TrackSetting">TrackSetting</param>
        ''' <param name="MessageNamespace">NameSpace</param>
        ''' <returns>TrackSetting Message</returns>
        ''' <remarks>Added for LongName feature</remarks>
        Public Shared Function GetTrackSettingMessage(ByVal TrackSetting As DataObjectV422.Device.UserAuth.Parameter.CTrackSetting,
                                                      ByVal MessageNamespace As String) As String
            Dim result As String
            ' Clears the limit of each of the four counters whose IsLimitOn is False and makes no
            ' other change before serializing. Any exception makes the method return "".
            Dim tmpTrackSetting As DataObjectV422.Device.UserAuth.Parameter.CTrackSetting = TrackSetting.Copy
            Try

                If tmpTrackSetting.BoxNumberLimit.IsLimitOn = False Then
                    tmpTrackSetting.BoxNumberLimit.Limit = Nothing
                End If
                If tmpTrackSetting.BwPrint.IsLimitOn = False Then
                    tmpTrackSetting.BwPrint.Limit = Nothing
                End If

                If tmpTrackSetting.ColorPrint.IsLimitOn = False Then
                    tmpTrackSetting.ColorPrint.Limit = Nothing
                End If

                If tmpTrackSetting.TotalPrint.IsLimitOn = False Then
                    tmpTrackSetting.TotalPrint.Limit = Nothing
                End If

                ' The serialized text is returned without further patching, unlike the user and
                ' device setting messages.
                Dim strXml As String = CXmlSerializeUtility.GetSerializedXml(tmpTrackSetting, GetType(DataObjectV422.Device.UserAuth.Parameter.CTrackSetting), MessageNamespace)
                result = strXml
            Catch ex As Exception
                result = ""
            Finally

            End Try

            Return result

        End Function
        Public Shared Function ExtractBoxID(ByVal xmlMessage As String,
                                            ByVal MessageNamespace As String) As String
            ' LoadXml sits outside the Try, so malformed XML throws to the caller instead of
            ' giving "".
            Dim xmlDoc As New XmlDocument()
            xmlDoc.LoadXml(xmlMessage)
            Dim NamespaceMgr As XmlNamespaceManager
            NamespaceMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            NamespaceMgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Try
                ' The path has no prefix and no namespace manager is passed. It therefore matches
                ' the text of the first BoxID element that is in no namespace, in document order.
                node = xmlDoc.SelectSingleNode("//BoxID/text()")
            Catch ex As Exception
                node = Nothing
            End Try

            ' A missing BoxID element, or one with no text child, gives "".
            If node Is Nothing Then
                Return ""
            Else
                Return node.Value
            End If

        End Function

        ''' <summary>
        ''' Set DevRptSetPackageDataResult
        ''' </summary>
        ''' <param name="xmlMessage">Message</param>
        ''' <param name="MessageNamespace">NameSpace</param>
        ''' <returns>DevRptSetPackageDataResult</returns>
        ''' <remarks>Event per 30006 V28+</remarks>
        Public Shared Function SetDevRptSetPackageDataResult(ByVal xmlMessage As String,
                                                    ByVal MessageNamespace As String) As CDevRptSetPackageDataResult
            ' LoadXml is outside the Try, so malformed XML throws to the caller rather than
            ' returning Nothing.
            Dim xmlDoc As New XmlDocument()
            xmlDoc.LoadXml(xmlMessage)
            Dim NamespaceMgr As XmlNamespaceManager
            NamespaceMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            NamespaceMgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Dim result As CDevRptSetPackageDataResult
            Dim msgResult As CDevRptSetPackageDataResult
            Try
                ' Takes the first DevRptSetPackageDataResult element in MessageNamespace anywhere
                ' in the document. When there is none, node is Nothing and reading OuterXml
                ' throws, which the Catch turns into a Nothing result.
                node = xmlDoc.SelectSingleNode("//m:DevRptSetPackageDataResult", NamespaceMgr)
                msgResult = CType(CXmlSerializeUtility.GetDeserializedObject(node.OuterXml, GetType(CDevRptSetPackageDataResult), MessageNamespace), CDevRptSetPackageDataResult)
                result = msgResult

            Catch ex As Exception
                node = Nothing
                result = Nothing
            End Try
            Return result

        End Function

        ''' <summary>
        ''' Set BoxName to Abbr
        ''' </summary>
        ''' <param name="abbrlist"></param>
        ''' <param name="boxlist"></param>
        ''' <remarks>Added for LongName feature</remarks>
        Public Shared Sub SetBoxNameToAbbr(ByVal abbrlist As DataObjectV422.Device.Address.CAbbrCollection,
                                           ByVal boxlist As DataObjectV422.Device.Box.CUserBoxList)

            ' If either list is Nothing, the method returns without changing anything.
            If abbrlist Is Nothing OrElse boxlist Is Nothing Then
                Exit Sub
            End If

            ' Maps each BoxID to its box name. A repeated BoxID keeps the name of the later box,
            ' and a Nothing BoxID throws because Hashtable rejects a null key.
            Dim hashBoxName As Hashtable = New Hashtable
            For Each boxinfo As DataObjectV422.Device.Box.CBoxInfo In boxlist
                hashBoxName(boxinfo.BoxID) = boxinfo.Name
            Next
            For Each abbr As DataObjectV422.Device.Address.CAbbr In abbrlist
                ' Only abbreviated entries in box send mode whose BoxID is in the map are updated,
                ' and they are changed in place. Convert.ToString turns a Nothing box name into
                ' "".
                If abbr.IsSendModeTypeBox() AndAlso hashBoxName.ContainsKey(abbr.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                    abbr.SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(hashBoxName(abbr.SendConfiguration.AddressInfo.BoxMode.BoxID))
                End If
            Next abbr

        End Sub



        ''' <summary>
        ''' Returns "" only for a missing node. An element node's Value is Nothing, so only
        ''' text-like nodes yield their text.
        ''' </summary>
        Private Shared Function isNullStr(ByVal node As XmlNode) As String
            If node Is Nothing Then
                Return ""
            Else
                Return node.Value
            End If
        End Function

        ''' <summary>
        ''' Accepts either a bare name such as "B" or a full tag such as "&lt;B&gt;". It removes
        ''' everything from the first opening tag through the end of the first closing tag. For
        ''' example, "&lt;a&gt;&lt;B&gt;x&lt;/B&gt;&lt;/a&gt;" with "B" gives start 3, end 7+4=11,
        ''' and a result of "&lt;a&gt;&lt;/a&gt;". Tags with attributes do not match.
        ''' </summary>
        Private Shared Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String
            Dim startIndex As Integer = 0
            Dim endIndex As Integer = 0
            Dim endTag As String = ""

            If deleteTag.Substring(0, 1) <> "<" Then
                deleteTag = "<" & deleteTag & ">"
            End If

            startIndex = xmlString.IndexOf(deleteTag)
            endTag = deleteTag
            endTag = endTag.Insert(1, "/")
            endIndex = xmlString.IndexOf(endTag) + endTag.Length
            If startIndex = -1 Then
                'If Tag not find, check taglike, for example <DataType /> or <DataType/>.
                Dim tagblank As String = deleteTag
                ' Only the form with a space, "<DataType />", is matched. All its occurrences are
                ' removed.
                tagblank = tagblank.Insert(tagblank.Length - 1, " /")
                If xmlString.IndexOf(tagblank) >= 0 Then
                    xmlString = xmlString.Replace(tagblank, "")
                End If
                Return xmlString
            End If
            ' Only the first element is removed; any later ones with the same tag remain.
            xmlString = xmlString.Remove(startIndex, endIndex - startIndex)
            Return xmlString

        End Function
        ''' <summary>
        ''' Locates the element the same way as delTag and puts repString where it started. For
        ''' example, "&lt;a&gt;&lt;B&gt;x&lt;/B&gt;&lt;/a&gt;" with "B" and "&lt;C/&gt;" gives
        ''' "&lt;a&gt;&lt;C/&gt;&lt;/a&gt;". Unlike delTag, this method has no self-closing
        ''' fallback, so a text without the opening tag comes back unchanged.
        ''' </summary>
        Private Shared Function replaceTag(ByVal xmlString As String, ByVal deleteTag As String, ByVal repString As String) As String
            Dim startIndex As Integer = 0
            Dim endIndex As Integer = 0
            Dim endTag As String = ""

            If deleteTag.Substring(0, 1) <> "<" Then
                deleteTag = "<" & deleteTag & ">"
            End If

            startIndex = xmlString.IndexOf(deleteTag)
            endTag = deleteTag
            endTag = endTag.Insert(1, "/")
            endIndex = xmlString.IndexOf(endTag) + endTag.Length
            If startIndex = -1 Then
                Return xmlString
            End If
            xmlString = xmlString.Remove(startIndex, endIndex - startIndex)
            xmlString = xmlString.Insert(startIndex, repString)
            Return xmlString
        End Function
        ''' <summary>
        ''' Serializes only the AppleTalk part of the network setting. On any exception it returns
        ''' Nothing, not the "" that the other serializing methods return.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Appletalk(ByVal target As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(target.AppleTalk, GetType(DataObjectV422.Device.AdminSetting.Network.CAppleTalk), MessageNamespace)
                Return xml
            Catch ex As Exception

            End Try

            Return Nothing

        End Function

        ''' <summary>
        ''' Serializes only the Bonjour part in the same way as the AppleTalk method, and returns
        ''' Nothing on any exception.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Bonjour(ByVal target As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(target.Bonjour, GetType(DataObjectV422.Device.AdminSetting.Network.CBonjour), MessageNamespace)
                Return xml
            Catch ex As Exception

            End Try

            Return Nothing

        End Function

    End Class

End Namespace
