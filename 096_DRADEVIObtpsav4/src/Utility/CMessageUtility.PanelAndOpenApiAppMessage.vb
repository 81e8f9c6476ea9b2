' Builds XML message fragments as plain strings for device permanent settings (device name and
' address, panel application keys, Open API app lists and groups, panel top menus, power
' management) and for user, device-authentication and track settings, and reads values back out of
' response XML. The hand-built fragments join fixed tag text with values, most of them passed
' through ToSafeHtml. The user, device and track builders work on the object returned by Copy()
' rather than on the argument. They clear members that are not to be sent, serialize through
' CXmlSerializeUtility and then patch the resulting text, for example by inserting ArraySize
' elements. SetBoxNameToAbbr copies box names into address book entries that point at those boxes.
Imports System.Text
Imports System.IO
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Box
Imports PermanentParameter = DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter

Namespace Utility
    Partial Public Class CMessageUtility

#Region "各種Messageの生成（Get）(PermanentSetting)"
        ''' <summary>
        ''' Returns a System element holding one DeviceNameAddrSetting with Name and Address, each
        ''' value passed through ToSafeHtml before it is placed between its tags; no namespace is
        ''' written into the fragment.
        ''' </summary>
        Public Shared Function GetPermanentSettingSystemMessage(ByVal SystemPermanentSetting As CSystemPermanentSetting,
                                                              ByVal MessageNamespace As String) As String

            Dim sb As New StringBuilder()

            sb.Append("<System>")
            sb.Append("<DeviceNameAddrSetting>")

            sb.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Name)))
            sb.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Address)))

            sb.Append("</DeviceNameAddrSetting>")

            sb.Append("</System>")

            Return sb.ToString
        End Function

        Public Shared Function GetPermanentSettingPanelMessage(ByVal PanelPermanentSetting As CPanel,
                                                              ByVal MessageNamespace As String) As String

            Dim sb As New StringBuilder()
            sb.Append("<Panel>")
            sb.Append("<ApplicationKey>")
            sb.Append(String.Format("<Key1>{0}</Key1>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key1)))
            ' Each key is checked on its own, and its ApplicationId follows it only when the key
            ' is exactly "OpenapiAppliAndIws". For example, Key1 "OpenapiAppliAndIws" gives Key1
            ' then ApplicationId1, while any other Key1 value gives Key1 alone.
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
            sb.Append("</ApplicationKey>")
            sb.Append("</Panel>")
            Return sb.ToString
        End Function

        ''' <summary>
        ''' Each app contributes only its AppListName, and unlike the group and affiliation lists no
        ''' ArraySize is written. An empty collection yields
        ''' "&lt;OpenapiAppList&gt;&lt;/OpenapiAppList&gt;".
        ''' </summary>
        Public Shared Function GetOpenapiAppList(ByVal OpenapiAppList As COpenapiAppList,
                                                                 ByVal MessageNamespace As String) As String


            Dim sb As New StringBuilder()
            sb.Append("<OpenapiAppList>")
            For Each oOpenapiApp As PermanentParameter.COpenapiApp In OpenapiAppList
                sb.Append(String.Format("<AppListName>{0}</AppListName>", ToSafeHtml(oOpenapiApp.AppListName)))
            Next
            sb.Append("</OpenapiAppList>")
            Return sb.ToString
        End Function

        Public Shared Function GetOpenapiAppGroup(ByVal OpenapiAppGroupList As COpenapiAppGroupList,
                                                                 ByVal MessageNamespace As String) As String


            Dim sb As New StringBuilder()
            sb.Append("<OpenapiAppGroupList>")
            ' ArraySize comes before the items and equals the collection Count. Three groups give
            ' "<ArraySize>3</ArraySize>" followed by three OpenapiAppGroup elements, and an empty
            ' list gives ArraySize 0 and no items.
            sb.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(OpenapiAppGroupList.Count.ToString())))
            For Each oOpenapiAppGroup As PermanentParameter.COpenapiAppGroup In OpenapiAppGroupList
                sb.Append("<OpenapiAppGroup>")


                sb.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(oOpenapiAppGroup.Index)))

                ' AutoAllocate is always sent as "Off", whatever the group object holds; the
                ' remaining fields come from the group.
                sb.Append(String.Format("<AutoAllocate>{0}</AutoAllocate>", ToSafeHtml("Off")))
                sb.Append(String.Format("<IconRegistration>{0}</IconRegistration>", ToSafeHtml(oOpenapiAppGroup.IconRegistration)))
                sb.Append(String.Format("<Enable>{0}</Enable>", ToSafeHtml(oOpenapiAppGroup.Enable)))
                sb.Append(String.Format("<GroupName>{0}</GroupName>", ToSafeHtml(oOpenapiAppGroup.GroupName)))
                sb.Append("</OpenapiAppGroup>")
            Next
            sb.Append("</OpenapiAppGroupList>")

            Return sb.ToString
        End Function

        Public Shared Function GetGroupAffiliationAppList(ByVal GroupAffiliationAppList As CGroupAffiliationAppList,
                                                                 ByVal MessageNamespace As String) As String


            Dim sb As New StringBuilder()
            sb.Append("<GroupAffiliationAppList>")
            ' Same layout as the group list: the count first, then one GroupAffiliationApp per
            ' entry pairing an AppId with the Index of the group it belongs to.
            sb.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(GroupAffiliationAppList.Count.ToString())))
            For Each oGroupAffiliationApp As PermanentParameter.CGroupAffiliationApp In GroupAffiliationAppList
                sb.Append("<GroupAffiliationApp>")
                sb.Append(String.Format("<AppId>{0}</AppId>", ToSafeHtml(oGroupAffiliationApp.AppId)))
                sb.Append(String.Format("<AppGroupIndex>{0}</AppGroupIndex>", ToSafeHtml(oGroupAffiliationApp.AppGroupIndex)))
                sb.Append("</GroupAffiliationApp>")
            Next
            sb.Append("</GroupAffiliationAppList>")
            Return sb.ToString
        End Function

        ''' <summary>
        ''' The outer element is PanelTopMenu and each entry is wrapped in PanelTopMenuList. Index
        ''' and SelectFunction are always written, and every other field appears only when it is
        ''' non-empty.
        ''' </summary>
        Public Shared Function GetPermanentSettingPanelTopMenuList(ByVal PanelTopMenuList As CPanelTopMenuList,
                                                              ByVal MessageNamespace As String) As String

            Dim sb As New StringBuilder()
            sb.Append("<PanelTopMenu>")
            sb.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(PanelTopMenuList.Count.ToString())))
            For Each TopMenu As PermanentParameter.CPanelTopMenu In PanelTopMenuList

                sb.Append("<PanelTopMenuList>")
                sb.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(TopMenu.Index)))
                sb.Append(String.Format("<SelectFunction>{0}</SelectFunction>", ToSafeHtml(TopMenu.SelectFunction)))
                ' The optional fields are tested through .Length, so each must be a non-Nothing
                ' string; an empty string leaves its element out entirely instead of writing an
                ' empty one.
                If (TopMenu.Application.Length > 0) Then
                    sb.Append(String.Format("<Application>{0}</Application>", ToSafeHtml(TopMenu.Application)))
                End If
                If (TopMenu.CopySetting.Length > 0) Then
                    ' The CopySetting property is written under the tag name Copy, not
                    ' CopySetting.
                    sb.Append(String.Format("<Copy>{0}</Copy>", ToSafeHtml(TopMenu.CopySetting)))
                End If
                If (TopMenu.ScanFax.Length > 0) Then
                    sb.Append(String.Format("<ScanFax>{0}</ScanFax>", ToSafeHtml(TopMenu.ScanFax)))
                End If
                If (TopMenu.SystemBox.Length > 0) Then
                    sb.Append(String.Format("<SystemBox>{0}</SystemBox>", ToSafeHtml(TopMenu.SystemBox)))
                End If
                If (TopMenu.CopyProgramId.Length > 0) Then
                    sb.Append(String.Format("<CopyProgramId>{0}</CopyProgramId>", ToSafeHtml(TopMenu.CopyProgramId)))
                End If
                If (TopMenu.CopyProgramIconId.Length > 0) Then
                    sb.Append(String.Format("<CopyProgramIconId>{0}</CopyProgramIconId>", ToSafeHtml(TopMenu.CopyProgramIconId)))
                End If
                If (TopMenu.ScanFaxProgramId.Length > 0) Then
                    sb.Append(String.Format("<ScanFaxProgramId>{0}</ScanFaxProgramId>", ToSafeHtml(TopMenu.ScanFaxProgramId)))
                End If
                If (TopMenu.ScanFaxProgramIconId.Length > 0) Then
                    sb.Append(String.Format("<ScanFaxProgramIconId>{0}</ScanFaxProgramIconId>", ToSafeHtml(TopMenu.ScanFaxProgramIconId)))
                End If
                If (TopMenu.OpenapiAppliName.Length > 0) Then
                    sb.Append(String.Format("<OpenapiAppliName>{0}</OpenapiAppliName>", ToSafeHtml(TopMenu.OpenapiAppliName)))
                End If
                If (TopMenu.OpenapiAppliListIconId.Length > 0) Then
                    sb.Append(String.Format("<OpenapiAppliListIconId>{0}</OpenapiAppliListIconId>", ToSafeHtml(TopMenu.OpenapiAppliListIconId)))
                End If
                If (TopMenu.OpenapiAppGroupId.Length > 0) Then
                    sb.Append(String.Format("<OpenapiAppGroupId>{0}</OpenapiAppGroupId>", ToSafeHtml(TopMenu.OpenapiAppGroupId)))
                End If
                sb.Append("</PanelTopMenuList>")
            Next
            sb.Append("</PanelTopMenu>")
            Return sb.ToString
        End Function


#End Region
#Region "各種Messageの生成（Get）(PowerManagement)"
        ''' <summary>
        ''' Unlike the other builders, the power values are inserted as they are, without
        ''' ToSafeHtml. The element order is fixed: LowPower, SleepMode, DeepSleep, SavePowerKey,
        ''' AutoPowerOff with its Time, FaxScanPowerSave, ElectrostaticSensor.
        ''' </summary>
        Public Shared Function GetPermanentSettingPowerMessage(ByVal Power As CPower,
                                                                 ByVal MessageNamespace As String) As String
            Dim sb As New StringBuilder()
            sb.Append("<Power>")
            sb.Append(String.Format("<LowPower><Value>{0}</Value></LowPower>", Power.LowPower.Value))
            sb.Append("<SleepMode>")
            ' Only SleepMode.Enable is lowercased, for example "True" becomes "true", and it must
            ' be non-Nothing for ToLower to run. The DeepSleep and AutoPowerOff Enable values are
            ' sent in whatever case they hold.
            sb.Append(String.Format("<Enable>{0}</Enable>", Power.SleepMode.Enable.ToLower()))
            sb.Append(String.Format("<Value>{0}</Value>", Power.SleepMode.Value))
            sb.Append("</SleepMode>")
            sb.Append("<DeepSleep>")
            sb.Append(String.Format("<Enable>{0}</Enable>", Power.DeepSleep.Enable))
            sb.Append("</DeepSleep>")
            sb.Append(String.Format("<SavePowerKey>{0}</SavePowerKey>", Power.SavePowerKey))
            sb.Append("<AutoPowerOff>")
            sb.Append(String.Format("<Enable>{0}</Enable>", Power.AutoPowerOff.Enable))
            sb.Append("<Time>")
            ' Hour and Minute are formatted with String.Format's default formatting, so any
            ' padding has to come from the values themselves.
            sb.Append(String.Format("<Hour>{0}</Hour>", Power.AutoPowerOff.Time.Hour))
            sb.Append(String.Format("<Minute>{0}</Minute>", Power.AutoPowerOff.Time.Minute))
            sb.Append("</Time>")
            sb.Append("</AutoPowerOff>")
            sb.Append(String.Format("<FaxScanPowerSave>{0}</FaxScanPowerSave>", Power.FaxScanPowerSave))
            sb.Append(String.Format("<ElectrostaticSensor>{0}</ElectrostaticSensor>", Power.ElectrostaticSensor))
            sb.Append("</Power>")
            Return sb.ToString
        End Function
#End Region
#Region "各種Messageの生成（Get）(AuthenticateUser)"
        ''' <summary>
        ''' Trims the copy down to the members that should be sent for this user type and options,
        ''' then serializes it and patches the XML text. Any exception along the way makes the
        ''' method return "", so callers must treat an empty result as failure.
        ''' </summary>
        Public Shared Function GetAuthUserSettingMessage(ByVal AuthUserSetting As CAuthUserSetting,
                                                            ByVal MessageNamespace As String,
                                                            ByVal HasTrack As Boolean,
                                                            ByVal IsDelPassword As Boolean) As String
            Dim TempAuthUser As CAuthUserSetting
            TempAuthUser = AuthUserSetting.Copy()
            Try
                ' UserType must be non-Nothing here, because calling Equals on it would throw and
                ' send control to the Catch. Public users never carry track data and always send
                ' OverWritePassword "false". For other users TrackID is cleared while TrackName is
                ' kept.
                If TempAuthUser.UserType.Equals("Public") Then
                    TempAuthUser.OverWritePassword = "false"
                    TempAuthUser.TrackID = Nothing
                    TempAuthUser.TrackName = Nothing
                Else
                    If TempAuthUser.TrackID = "" Then
                        TempAuthUser.TrackID = Nothing
                    End If
                    TempAuthUser.TrackID = Nothing
                End If
                ' When HasTrack is False, both track fields are removed no matter what the user
                ' type decided above.
                If HasTrack = False Then
                    TempAuthUser.TrackID = Nothing
                    TempAuthUser.TrackName = Nothing
                End If
                ' In VB a Nothing string also compares equal to "", so a Nothing password enters
                ' this branch too. The member is cleared only when IsDelPassword is True;
                ' otherwise an empty password is left as it is.
                If TempAuthUser.Password = "" Then
                    If IsDelPassword = True Then
                        TempAuthUser.Password = Nothing
                    End If
                End If
                ' Each limit value is dropped when its IsLimitOn flag is False, so only
                ' switched-on limits carry a number.
                If TempAuthUser.BoxNumberLimit.IsLimitOn = False Then
                    TempAuthUser.BoxNumberLimit.Limit = Nothing
                End If
                If TempAuthUser.BwPrint.IsLimitOn = False Then
                    TempAuthUser.BwPrint.Limit = Nothing
                End If
                If TempAuthUser.ColorPrint.IsLimitOn = False Then
                    TempAuthUser.ColorPrint.Limit = Nothing
                End If
                If TempAuthUser.TotalPrint.IsLimitOn = False Then
                    TempAuthUser.TotalPrint.Limit = Nothing
                End If
                ' Public users lose IconID and AuthNo, while every other user type loses
                ' EnablePrintColorJobLimit instead.
                If "Public".Equals(TempAuthUser.UserType) Then
                    TempAuthUser.IconID = Nothing
                    TempAuthUser.AuthNo = Nothing
                Else
                    TempAuthUser.FunctionLimit.EnablePrintColorJobLimit = Nothing
                End If
                ' An empty IconID is treated the same as a missing one.
                If TempAuthUser.IconID IsNot Nothing AndAlso TempAuthUser.IconID.Length() = 0 Then
                    TempAuthUser.IconID = Nothing
                End If

                ' Card and biometric authentication data are always cleared on the copy, so they
                ' are never part of this message.
                If TempAuthUser.CardAuthData IsNot Nothing Then
                    TempAuthUser.CardAuthData = Nothing
                End If

                If TempAuthUser.BiometricAuthData IsNot Nothing Then
                    TempAuthUser.BiometricAuthData = Nothing
                End If

                ' The ArraySize is inserted just before the first ReferLicenceGroup start tag, and
                ' only when that tag is found past position 0. For example, two refer groups give
                ' "<ArraySize>2</ArraySize><ReferLicenceGroup>...".
                Dim sAuthUserXml As String = CXmlSerializeUtility.GetSerializedXml(TempAuthUser, GetType(CAuthUserSetting), MessageNamespace)
                Dim pos As Integer = sAuthUserXml.IndexOf("<ReferLicenceGroup>")
                If pos > 0 Then
                    sAuthUserXml = sAuthUserXml.Insert(pos, String.Format("<ArraySize>{0}</ArraySize>", TempAuthUser.ReferLicence.ReferGroupSetting.ReferGroupList.Count))
                End If
                ' If the serializer emits TrackName as a self-closing empty element, it is
                ' rewritten as an explicit start and end tag pair.
                sAuthUserXml = sAuthUserXml.Replace("<TrackName />", "<TrackName></TrackName>")
                Return sAuthUserXml
            Catch ex As Exception
                Return ""
            Finally

            End Try
        End Function


#End Region

#Region "各種Messageの生成（Get）(AuthDeviceUser)"
        ''' <summary>
        ''' Chooses which authentication sub-settings to keep on the copy based on AuthDataType,
        ''' serializes it, and for Ssfc reshapes the discrimination code list. Any exception returns
        ''' "".
        ''' </summary>
        Public Shared Function GetAuthDeviceSettingMessage(ByVal AuthDeviceSetting As CAuthDeviceSetting,
                                                            ByVal MessageNamespace As String) As String
            Dim sw As New System.IO.StringWriter()
            Dim TempAuthDeviceSetting As CAuthDeviceSetting
            TempAuthDeviceSetting = AuthDeviceSetting.Copy()
            Try
                Select Case TempAuthDeviceSetting.AuthDataType
                    ' None drops the card settings and keeps the biometric ones, while each card
                    ' type below drops the biometric settings.
                    Case CAuthDeviceSetting.AuthDataTypeEnum.None
                        TempAuthDeviceSetting.CardAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                        TempAuthDeviceSetting.BiometricAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                        TempAuthDeviceSetting.BiometricAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                        TempAuthDeviceSetting.BiometricAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                        TempAuthDeviceSetting.BiometricAuthSetting = Nothing
                    ' FelicaPrivate is the one listed type that drops both the biometric and the
                    ' card settings.
                    Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                        TempAuthDeviceSetting.BiometricAuthSetting = Nothing
                        TempAuthDeviceSetting.CardAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                        TempAuthDeviceSetting.BiometricAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                        TempAuthDeviceSetting.BiometricAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                        TempAuthDeviceSetting.BiometricAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                        TempAuthDeviceSetting.BiometricAuthSetting = Nothing
                    Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                        TempAuthDeviceSetting.BiometricAuthSetting = Nothing
                    ' For any type not listed above, CardAuthSetting must be non-Nothing. When
                    ' IsExtraCardType is true, the biometric settings and the card attribute
                    ' setting are both removed; otherwise nothing is cleared.
                    Case Else
                        If TempAuthDeviceSetting.CardAuthSetting.IsExtraCardType() Then
                            TempAuthDeviceSetting.BiometricAuthSetting = Nothing
                            TempAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting = Nothing
                        End If
                End Select

                ' For every type except None, an empty or missing CardType2 is set to Nothing
                ' whenever card settings are present.
                If TempAuthDeviceSetting.AuthDataType <> CAuthDeviceSetting.AuthDataTypeEnum.None AndAlso TempAuthDeviceSetting.CardAuthSetting IsNot Nothing Then
                    If TempAuthDeviceSetting.CardAuthSetting.CardType2 Is Nothing OrElse TempAuthDeviceSetting.CardAuthSetting.CardType2.Length() = 0 Then
                        TempAuthDeviceSetting.CardAuthSetting.CardType2 = Nothing
                    End If
                End If

                Dim sAuthDeviceXml As String = CXmlSerializeUtility.GetSerializedXml(TempAuthDeviceSetting, GetType(CAuthDeviceSetting), MessageNamespace)
                ' For Ssfc, ArraySize becomes the first child of DiscriminationCodeList, and its
                ' value is 0 whenever any object on the path to the list is Nothing. Every
                ' CDiscriminationCodeinf wrapper tag is then removed, so each code's children sit
                ' directly under the list; two codes give
                ' "<DiscriminationCodeList><ArraySize>2</ArraySize>...".
                If TempAuthDeviceSetting.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.Ssfc Then
                    Dim DiscriminationCodeCount As Integer = 0
                    If TempAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting IsNot Nothing AndAlso TempAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc IsNot Nothing AndAlso TempAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList IsNot Nothing Then
                        DiscriminationCodeCount = TempAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Count
                    End If
                    Dim ArraySizeString As String = "<DiscriminationCodeList><ArraySize>" & DiscriminationCodeCount & "</ArraySize>"
                    sAuthDeviceXml = sAuthDeviceXml.Replace("<DiscriminationCodeList>", ArraySizeString)
                    sAuthDeviceXml = sAuthDeviceXml.Replace("<CDiscriminationCodeinf>", "")
                    sAuthDeviceXml = sAuthDeviceXml.Replace("</CDiscriminationCodeinf>", "")
                End If
                Return sAuthDeviceXml
            Catch ex As Exception
                Return ""
            Finally
                If sw IsNot Nothing Then
                    sw.Close()
                End If
            End Try
        End Function
#End Region

#Region "各種Messageの生成（Get）(AuthenticateUser Track)"
        ''' <summary>
        ''' Clears every limit that is switched off, copies the secondary function flags onto the
        ''' primary ones, and serializes the copy. Any exception returns "".
        ''' </summary>
        Public Shared Function GetTrackSettingMessage(ByVal TrackSetting As CTrackSetting,
                                                   ByVal MessageNamespace As String) As String
            Dim TempTrackSetting As CTrackSetting
            TempTrackSetting = TrackSetting.Copy()
            Try
                If TempTrackSetting.BoxNumberLimit.IsLimitOn = False Then
                    TempTrackSetting.BoxNumberLimit.Limit = Nothing
                End If
                If TempTrackSetting.BwPrint.IsLimitOn = False Then
                    TempTrackSetting.BwPrint.Limit = Nothing
                End If
                If TempTrackSetting.ColorPrint.IsLimitOn = False Then
                    TempTrackSetting.ColorPrint.Limit = Nothing
                End If
                If TempTrackSetting.TotalPrint.IsLimitOn = False Then
                    TempTrackSetting.TotalPrint.Limit = Nothing
                End If

                ' The serialized EnablePrint, EnablePrintSend, EnableScan, EnableCopy and
                ' EnableFaxSend values take whatever the matching *2 members hold, overwriting
                ' what the primary members held on the copy.
                With TempTrackSetting.FunctionLimit
                    .EnablePrint = .EnablePrint2
                    .EnablePrintSend = .EnablePrintSend2
                    .EnableScan = .EnableScan2
                    .EnableCopy = .EnableCopy2
                    .EnableFaxSend = .EnableFaxSend2
                End With

                Dim sTrackSettingXml As String = CXmlSerializeUtility.GetSerializedXml(TempTrackSetting, GetType(CTrackSetting), MessageNamespace)
                Return sTrackSettingXml
            Catch ex As Exception
                Return ""
            Finally

            End Try
        End Function

#End Region

#Region "通信結果を取得(BoxID)"

        ''' <summary>
        ''' 通信結果XMLからBoxIDの取得
        ''' </summary>
        ''' <param name="xmlMessage"> 通信結果XML文字列</param>
        ''' <param name="MessageNamespace"> 名前空間</param>
        ''' <returns>BoxID</returns>
        Public Shared Function ExtractBoxID(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            ' Because XmlResolver is set to Nothing, no external resources are resolved while
            ' loading. LoadXml sits outside the Try, so malformed input throws to the caller
            ' instead of returning "".
            Dim xdoc As New XmlDocument
            xdoc.XmlResolver = Nothing
            xdoc.LoadXml(xmlMessage)
            Dim xnamespace As New XmlNamespaceManager(xdoc.NameTable)
            xnamespace.AddNamespace("m", MessageNamespace)
            Dim oNode As XmlNode
            Try
                ' Returns the text of the first BoxID element found anywhere in the document, or
                ' "" when the query fails or finds no node.
                oNode = xdoc.SelectSingleNode("//BoxID/text()")
            Catch ex As Exception
                oNode = Nothing
            End Try
            If oNode Is Nothing Then
                Return ""
            End If
            Return oNode.Value
        End Function
#End Region

#Region "通信結果を取得2"
        ''' <summary>
        ''' ExportSetting通信結果からDevRptSetPackageDataResultの取得
        ''' </summary>
        ''' <param name="xmlMessage">ExportSettingの通信結果XML文字列</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>CDevRptSetPackageDataResult</returns>
        Public Shared Function SetDevRptSetPackageDataResult(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Message.CDevRptSetPackageDataResult
            ' Finds the first DevRptSetPackageDataResult element in MessageNamespace and
            ' deserializes its OuterXml into the result type. Malformed XML throws from LoadXml,
            ' which sits outside the Try.
            Dim xdoc As New XmlDocument
            xdoc.XmlResolver = Nothing
            xdoc.LoadXml(xmlMessage)
            Dim xnamespace As New XmlNamespaceManager(xdoc.NameTable)
            xnamespace.AddNamespace("m", MessageNamespace)

            Dim oNode As XmlNode
            Dim DevRptSetPackageDataResult As Message.CDevRptSetPackageDataResult
            Try
                oNode = xdoc.SelectSingleNode("//m:DevRptSetPackageDataResult", xnamespace)
                ' When the element is absent, oNode is Nothing and reading OuterXml throws. The
                ' Catch turns this, and any deserialization failure, into a Nothing result.
                DevRptSetPackageDataResult = CType(CXmlSerializeUtility.GetDeserializedObject(oNode.OuterXml, GetType(Message.CDevRptSetPackageDataResult), MessageNamespace), Message.CDevRptSetPackageDataResult)
                Return DevRptSetPackageDataResult
            Catch ex As Exception
                oNode = Nothing
                Return Nothing
            End Try
        End Function

#End Region

#Region "BOX名とAbbrulary設定状態を一致させる"
        ''' <summary>
        ''' BoxNameの更新に伴う、AbbrSendModeTypeBoxのBoxNameの変更
        ''' </summary>
        Public Shared Sub SetBoxNameToAbbr(ByVal abbrlist As CAbbrCollection, ByVal boxlist As CUserBoxList)
            ' Leaves both collections untouched when either one is Nothing.
            If abbrlist Is Nothing Then Return
            If boxlist Is Nothing Then Return

            ' Maps each BoxID to its box Name; when a BoxID appears twice, the later box's name
            ' overwrites the earlier one.
            Dim BoxIDWithNameList As Hashtable = New Hashtable()
            Dim oBox As CBoxInfo
            For Each oBox In boxlist
                BoxIDWithNameList(oBox.BoxID) = oBox.Name
            Next

            Dim Abbr As CAbbr
            For Each Abbr In abbrlist
                ' Only entries that send to a box whose BoxID is present in the map are renamed.
                ' For example, box "001" named "Sales" makes every box-mode entry with BoxID "001"
                ' carry Name "Sales". Convert.ToString turns a Nothing name into "".
                If Abbr.IsSendModeTypeBox() AndAlso BoxIDWithNameList.ContainsKey(Abbr.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                    Abbr.SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(BoxIDWithNameList(Abbr.SendConfiguration.AddressInfo.BoxMode.BoxID))
                End If
            Next
        End Sub
#End Region

#Region "obsoleted code"
        ''' <summary>
        ''' Returns "" for a missing node and otherwise the node's Value, which is itself Nothing
        ''' for element nodes.
        ''' </summary>
        Private Shared Function isNullStr(ByVal node As XmlNode) As String
            If node Is Nothing Then Return ""

            Return node.Value
        End Function
        ''' <summary>
        ''' Removes the span from the first start tag to the end of the first matching end tag. A
        ''' bare name is wrapped first, so "b" becomes "&lt;b&gt;", and an empty deleteTag throws at
        ''' Substring. For example, "&lt;a&gt;&lt;b&gt;x&lt;/b&gt;&lt;/a&gt;" has startPos 3 and
        ''' endPos 7+4=11, so 8 characters go and "&lt;a&gt;&lt;/a&gt;" is left.
        ''' </summary>
        Private Shared Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String
            Dim startPos As Integer = 0
            Dim endPos As Integer = 0
            Dim End_Tag As String = ""

            If deleteTag.Substring(0, 1) <> "<" Then
                deleteTag = "<" & deleteTag & ">"
            End If

            startPos = xmlString.IndexOf(deleteTag)

            End_Tag = deleteTag
            End_Tag = End_Tag.Insert(1, "/")
            endPos = xmlString.IndexOf(End_Tag) + End_Tag.Length

            ' 要素がない場合は空要素タグを削除する
            If startPos = -1 Then
                Dim tagEmpty As String = deleteTag
                tagEmpty = tagEmpty.Insert(tagEmpty.Length - 1, " /")
                If xmlString.IndexOf(tagEmpty) >= 0 Then
                    xmlString = xmlString.Replace(tagEmpty, "")
                End If
                Return xmlString
            End If


            ' Only the exact text "<name>" matches, so a start tag carrying attributes is not
            ' found by this search.
            xmlString = xmlString.Remove(startPos, endPos - startPos)

            Return xmlString
        End Function

        ''' <summary>
        ''' Computes the same span as delTag but puts repString at the position where that span
        ''' began. It does not handle the self-closing form, and returns the input unchanged when
        ''' the start tag is missing. For example,
        ''' replaceTag("&lt;a&gt;&lt;b&gt;x&lt;/b&gt;&lt;/a&gt;", "b", "&lt;c/&gt;") gives
        ''' "&lt;a&gt;&lt;c/&gt;&lt;/a&gt;".
        ''' </summary>
        Private Shared Function replaceTag(ByVal xmlString As String, ByVal deleteTag As String, ByVal repString As String) As String
            Dim startPos As Integer = 0
            Dim endPos As Integer = 0
            Dim End_Tag As String = ""

            If deleteTag.Substring(0, 1) <> "<" Then
                deleteTag = "<" & deleteTag & ">"
            End If

            startPos = xmlString.IndexOf(deleteTag)

            End_Tag = deleteTag
            End_Tag = End_Tag.Insert(1, "/")
            endPos = xmlString.IndexOf(End_Tag) + End_Tag.Length

            If startPos = -1 Then
                Return xmlString
            End If

            xmlString = xmlString.Remove(startPos, endPos - startPos)
            xmlString = xmlString.Insert(startPos, repString)


            Return xmlString
        End Function
#End Region

    End Class
End Namespace
