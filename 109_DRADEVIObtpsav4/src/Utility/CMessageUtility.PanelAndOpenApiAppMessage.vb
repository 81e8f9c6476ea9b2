' Builds XML message text for a device's permanent admin settings (system name and address, panel
' application keys, OpenAPI app lists and groups, the panel top menu, power) by appending tags to
' a StringBuilder in a fixed order. It also serializes user-auth, device-auth and track settings.
' Those methods work on a Copy of the setting, clear members that must not appear, serialize
' through CXmlSerializeUtility, then patch the XML text. Other methods read a BoxID or a
' DevRptSetPackageDataResult back out of response XML, and copy box names onto abbreviated
' addresses that send to a box. The builders share no state, and any of them can be called alone;
' the serializers return an empty string when anything inside their Try throws.
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent

Namespace Utility
Partial Public Class CMessageUtility

#Region "XML生成関連"

    ''' <summary>
    ''' 【版CMessageUtilityV4】System Permanent SettingのXMLメッセージメッセージ作成
    ''' </summary>
    ''' <param name="SystemPermanentSetting">保存するSystem情報</param>
    ''' <param name="MessageNamespace">メッセージのnamespace</param>
    ''' <returns>作成されたメッセージ(XML)</returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermanentSettingSystemMessage(ByVal SystemPermanentSetting As DataObjectV54.Device.AdminSetting.Permanent.CSystemPermanentSetting, ByVal MessageNamespace As String) As String
        ' Only the device name and address are written, each passed through ToSafeHtml before
        ' being placed between its tags.
        Dim MessageBuilder As New StringBuilder

        MessageBuilder.Append("<System>")
        ' 1.DeviceNameAddressSetting
        MessageBuilder.Append("<DeviceNameAddrSetting>")
        MessageBuilder.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Name)))
        MessageBuilder.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Address)))
        MessageBuilder.Append("</DeviceNameAddrSetting>")
        MessageBuilder.Append("</System>")

        Return MessageBuilder.ToString
    End Function

    ''' <summary>
    ''' 【版CMessageUtilityV4】Panel Permanent SettingのXMLメッセージメッセージ作成
    ''' </summary>
    ''' <param name="PanelPermanentSetting">保存するPanel情報</param>
    ''' <param name="MessageNamespace">メッセージのnamespace</param>
    ''' <returns>作成されたメッセージ(XML)</returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermanentSettingPanelMessage(ByVal PanelPermanentSetting As DataObjectV54.Device.AdminSetting.Permanent.CPanel, ByVal MessageNamespace As String) As String
        Dim MessageBuilder As New StringBuilder

        ' The element order is Key1, an optional ApplicationId1, Key2, an optional ApplicationId2,
        ' Key3, an optional ApplicationId3. Each ApplicationIdN directly follows the KeyN it
        ' depends on.
        MessageBuilder.Append("<Panel>")
        ' 1.ApplicationeKey
        MessageBuilder.Append("<ApplicationKey>")
        MessageBuilder.Append(String.Format("<Key1>{0}</Key1>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key1)))
        ' An ApplicationId element is written only when its key equals this literal. For example,
        ' Key1 "OpenapiAppliAndIws" with ApplicationId1 "X" gives
        ' <Key1>OpenapiAppliAndIws</Key1><ApplicationId1>X</ApplicationId1>. Any other Key1 value
        ' gives the Key1 element alone.
        If PanelPermanentSetting.ApplicationKey.Key1 = "OpenapiAppliAndIws" Then    '/* 2012年機能追加対応 */
            MessageBuilder.Append(String.Format("<ApplicationId1>{0}</ApplicationId1>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId1)))
        End If

        MessageBuilder.Append(String.Format("<Key2>{0}</Key2>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key2)))
        If PanelPermanentSetting.ApplicationKey.Key2 = "OpenapiAppliAndIws" Then     '/* 2012年機能追加対応 */
            MessageBuilder.Append(String.Format("<ApplicationId2>{0}</ApplicationId2>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId2)))
        End If

        MessageBuilder.Append(String.Format("<Key3>{0}</Key3>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key3)))
        If PanelPermanentSetting.ApplicationKey.Key3 = "OpenapiAppliAndIws" Then     '/* 2012年機能追加対応 */
            MessageBuilder.Append(String.Format("<ApplicationId3>{0}</ApplicationId3>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId3)))
        End If
        MessageBuilder.Append("</ApplicationKey>")

        MessageBuilder.Append("</Panel>")
        Return MessageBuilder.ToString
    End Function

    ''' <summary>
    ''' 【版CMessageUtilityV4】OpenapiAppに格納する一覧のXMLメッセージメッセージ作成
    ''' </summary>
    ''' <param name="OpenapiAppList">保存するapp情報</param>
    ''' <param name="MessageNamespace">メッセージのnamespace</param>
    ''' <returns>作成されたメッセージ(XML)</returns>
    ''' <remarks></remarks>
    Public Shared Function GetOpenapiAppList(ByVal OpenapiAppList As DataObjectV54.Device.AdminSetting.Permanent.COpenapiAppList, ByVal MessageNamespace As String) As String
        Dim MessageBuilder As New StringBuilder

        ' One AppListName element is written per item, in enumeration order, with no ArraySize. An
        ' empty list yields <OpenapiAppList></OpenapiAppList>.
        MessageBuilder.Append("<OpenapiAppList>")
        For Each openapiApp As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COpenapiApp In OpenapiAppList
            MessageBuilder.Append(String.Format("<AppListName>{0}</AppListName>", ToSafeHtml(openapiApp.AppListName)))
        Next
        MessageBuilder.Append("</OpenapiAppList>")

        Return MessageBuilder.ToString
    End Function

    ''' <summary>
    ''' 【版CMessageUtilityV4】OpenapiAppGroupのXMLメッセージメッセージ作成
    ''' </summary>
    ''' <param name="OpenapiAppGroupList">保存するappgroup情報</param>
    ''' <param name="MessageNamespace">メッセージのnamespace</param>
    ''' <returns>作成されたメッセージ(XML)</returns>
    ''' <remarks></remarks>
    Public Shared Function GetOpenapiAppGroup(ByVal OpenapiAppGroupList As DataObjectV54.Device.AdminSetting.Permanent.COpenapiAppGroupList, ByVal MessageNamespace As String) As String
        Dim MessageBuilder As New StringBuilder

        MessageBuilder.Append("<OpenapiAppGroupList>")
        ' ArraySize comes before the items and is taken from Count. With three groups the output
        ' starts <OpenapiAppGroupList><ArraySize>3</ArraySize> and three OpenapiAppGroup elements
        ' follow. The number is right only while Count matches what the For Each enumerates.
        MessageBuilder.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(OpenapiAppGroupList.Count.ToString)))
        For Each openapiAppGroup As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup In OpenapiAppGroupList
            MessageBuilder.Append("<OpenapiAppGroup>")

            ' Index is written as held by the group. The AutoAllocate element that follows ignores
            ' the group object and always carries the literal Off.
            MessageBuilder.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(openapiAppGroup.Index)))

            '2022年対応帳票フレームワーク対応
            '1.AutoAllocateの有効化を行わない限り、この項目は常にoffとしてSDKで登録を行う。
            'AutoAllocateの項目はSTYLE over4.10_WebSA_Functionsから登録を行う。
            MessageBuilder.Append(String.Format("<AutoAllocate>{0}</AutoAllocate>", ToSafeHtml("Off")))

            ' IconRegistration, Enable and GroupName follow in this fixed order inside each
            ' OpenapiAppGroup, each passed through ToSafeHtml.
            MessageBuilder.Append(String.Format("<IconRegistration>{0}</IconRegistration>", ToSafeHtml(openapiAppGroup.IconRegistration)))
            MessageBuilder.Append(String.Format("<Enable>{0}</Enable>", ToSafeHtml(openapiAppGroup.Enable)))
            MessageBuilder.Append(String.Format("<GroupName>{0}</GroupName>", ToSafeHtml(openapiAppGroup.GroupName)))
            MessageBuilder.Append("</OpenapiAppGroup>")
        Next
        MessageBuilder.Append("</OpenapiAppGroupList>")

        Return MessageBuilder.ToString
    End Function

    ''' <summary>
    ''' 【版CMessageUtilityV4】GroupAffiliationAppのXMLメッセージメッセージ作成
    ''' </summary>
    ''' <param name="GroupAffiliationAppList">保存するgroupaffiliationapp情報</param>
    ''' <param name="MessageNamespace">メッセージのnamespace</param>
    ''' <returns>作成されたメッセージ(XML)</returns>
    ''' <remarks></remarks>
    Public Shared Function GetGroupAffiliationAppList(ByVal GroupAffiliationAppList As DataObjectV54.Device.AdminSetting.Permanent.CGroupAffiliationAppList, ByVal MessageNamespace As String) As String
        Dim MessageBuilder As New StringBuilder

        MessageBuilder.Append("<GroupAffiliationAppList>")
        ' Same layout as the group list: ArraySize from Count, then one GroupAffiliationApp per
        ' item holding its AppId and AppGroupIndex.
        MessageBuilder.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(GroupAffiliationAppList.Count.ToString)))
        For Each groupAffiliationApp As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp In GroupAffiliationAppList
            MessageBuilder.Append("<GroupAffiliationApp>")
            MessageBuilder.Append(String.Format("<AppId>{0}</AppId>", ToSafeHtml(groupAffiliationApp.AppId)))
            MessageBuilder.Append(String.Format("<AppGroupIndex>{0}</AppGroupIndex>", ToSafeHtml(groupAffiliationApp.AppGroupIndex)))
            MessageBuilder.Append("</GroupAffiliationApp>")
        Next
        MessageBuilder.Append("</GroupAffiliationAppList>")

        Return MessageBuilder.ToString
    End Function

    ''' <summary>
    ''' 【版CMessageUtilityV4】Panel TopMenuListのXMLメッセージメッセージ作成
    ''' </summary>
    ''' <param name="PanelTopMenuList">保存するpanel情報</param>
    ''' <param name="MessageNamespace">メッセージのnamespace</param>
    ''' <returns>作成されたメッセージ(XML)</returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermanentSettingPanelTopMenuList(ByVal PanelTopMenuList As DataObjectV54.Device.AdminSetting.Permanent.CPanelTopMenuList, ByVal MessageNamespace As String) As String
        Dim MessageBuilder As New StringBuilder

        ' The outer element is PanelTopMenu and each item is wrapped in PanelTopMenuList. This is
        ' the reverse of the list/item naming used by the other builders, so the tag names must
        ' not be swapped.
        MessageBuilder.Append("<PanelTopMenu>")
        MessageBuilder.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(PanelTopMenuList.Count.ToString)))
        For Each panelTopMenu As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CPanelTopMenu In PanelTopMenuList
            MessageBuilder.Append("<PanelTopMenuList>")
            MessageBuilder.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(panelTopMenu.Index)))
            MessageBuilder.Append(String.Format("<SelectFunction>{0}</SelectFunction>", ToSafeHtml(panelTopMenu.SelectFunction)))
            ' Each optional field is written only when non-empty. A zero-length value omits the
            ' element entirely rather than writing an empty tag. These Length checks need every
            ' property to be non-Nothing, and this method has no Try.
            If Not (panelTopMenu.Application.Length = 0) Then       '/* SDK修正 */
                MessageBuilder.Append(String.Format("<Application>{0}</Application>", ToSafeHtml(panelTopMenu.Application)))
            End If
            If Not (panelTopMenu.CopySetting.Length = 0) Then       '/* SDK修正 */
                ' CopySetting is emitted under the element name Copy.
                MessageBuilder.Append(String.Format("<Copy>{0}</Copy>", ToSafeHtml(panelTopMenu.CopySetting)))
            End If
            If Not (panelTopMenu.ScanFax.Length = 0) Then       '/* SDK修正 */
                MessageBuilder.Append(String.Format("<ScanFax>{0}</ScanFax>", ToSafeHtml(panelTopMenu.ScanFax)))
            End If
            If Not (panelTopMenu.SystemBox.Length = 0) Then       '/* SDK修正 */
                MessageBuilder.Append(String.Format("<SystemBox>{0}</SystemBox>", ToSafeHtml(panelTopMenu.SystemBox)))
            End If

            '/* 2012年機能追加対応 */
            If Not (panelTopMenu.CopyProgramId.Length = 0) Then
                ' The program and icon ids follow the same non-empty rule. For example,
                ' CopyProgramId "" with CopyProgramIconId "5" writes only
                ' <CopyProgramIconId>5</CopyProgramIconId>.
                MessageBuilder.Append(String.Format("<CopyProgramId>{0}</CopyProgramId>", ToSafeHtml(panelTopMenu.CopyProgramId)))
            End If
            If Not (panelTopMenu.CopyProgramIconId.Length = 0) Then
                MessageBuilder.Append(String.Format("<CopyProgramIconId>{0}</CopyProgramIconId>", ToSafeHtml(panelTopMenu.CopyProgramIconId)))
            End If
            If Not (panelTopMenu.ScanFaxProgramId.Length = 0) Then
                MessageBuilder.Append(String.Format("<ScanFaxProgramId>{0}</ScanFaxProgramId>", ToSafeHtml(panelTopMenu.ScanFaxProgramId)))
            End If
            If Not (panelTopMenu.ScanFaxProgramIconId.Length = 0) Then
                MessageBuilder.Append(String.Format("<ScanFaxProgramIconId>{0}</ScanFaxProgramIconId>", ToSafeHtml(panelTopMenu.ScanFaxProgramIconId)))
            End If
            If Not (panelTopMenu.OpenapiAppliName.Length = 0) Then
                MessageBuilder.Append(String.Format("<OpenapiAppliName>{0}</OpenapiAppliName>", ToSafeHtml(panelTopMenu.OpenapiAppliName)))
            End If
            If Not (panelTopMenu.OpenapiAppliListIconId.Length = 0) Then
                MessageBuilder.Append(String.Format("<OpenapiAppliListIconId>{0}</OpenapiAppliListIconId>", ToSafeHtml(panelTopMenu.OpenapiAppliListIconId)))
            End If
            If Not (panelTopMenu.OpenapiAppGroupId.Length = 0) Then
                MessageBuilder.Append(String.Format("<OpenapiAppGroupId>{0}</OpenapiAppGroupId>", ToSafeHtml(panelTopMenu.OpenapiAppGroupId)))
            End If


            ' Closes the per-item element; every item appears in the output even when all of its
            ' optional fields were skipped.
            MessageBuilder.Append("</PanelTopMenuList>")
        Next
        MessageBuilder.Append("</PanelTopMenu>")

        Return MessageBuilder.ToString
    End Function

    ''' <summary>
    ''' 【版CMessageUtilityV4】Power SettingのXMLメッセージメッセージ作成
    ''' </summary>
    ''' <param name="Power">保存するPower設定</param>
    ''' <param name="MessageNamespace">メッセージのnamespace</param>
    ''' <returns>作成されたメッセージ(XML)</returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermanentSettingPowerMessage(ByVal Power As DataObjectV54.Device.AdminSetting.Permanent.CPower, ByVal MessageNamespace As String) As String
        Dim MessageBuilder As New StringBuilder

        MessageBuilder.Append("<Power>")
        ' Unlike the builders above, the Power values are not passed through ToSafeHtml; each is
        ' inserted as String.Format renders it.
        MessageBuilder.Append(String.Format("<LowPower><Value>{0}</Value></LowPower>", Power.LowPower.Value))
        MessageBuilder.Append("<SleepMode>")
        ' Only SleepMode Enable is lowercased, so "True" becomes "true". DeepSleep, AutoPowerOff
        ' and the other values below are written exactly as held.
        MessageBuilder.Append(String.Format("<Enable>{0}</Enable>", Power.SleepMode.Enable.ToLower))
        MessageBuilder.Append(String.Format("<Value>{0}</Value>", Power.SleepMode.Value))           '"SCAN_PRIORITY"もしくは"COPY_PRIORITY”
        MessageBuilder.Append("</SleepMode>")
        MessageBuilder.Append("<DeepSleep>")
        MessageBuilder.Append(String.Format("<Enable>{0}</Enable>", Power.DeepSleep.Enable))
        MessageBuilder.Append("</DeepSleep>")
        MessageBuilder.Append(String.Format("<SavePowerKey>{0}</SavePowerKey>", Power.SavePowerKey))
        MessageBuilder.Append("<AutoPowerOff>")
        MessageBuilder.Append(String.Format("<Enable>{0}</Enable>", Power.AutoPowerOff.Enable))
        MessageBuilder.Append("<Time>")
        ' The auto power-off time is split into separate Hour and Minute elements nested under
        ' Time.
        MessageBuilder.Append(String.Format("<Hour>{0}</Hour>", Power.AutoPowerOff.Time.Hour))
        MessageBuilder.Append(String.Format("<Minute>{0}</Minute>", Power.AutoPowerOff.Time.Minute))
        MessageBuilder.Append("</Time>")
        MessageBuilder.Append("</AutoPowerOff>")
        MessageBuilder.Append(String.Format("<FaxScanPowerSave>{0}</FaxScanPowerSave>", Power.FaxScanPowerSave))
        MessageBuilder.Append(String.Format("<ElectrostaticSensor>{0}</ElectrostaticSensor>", Power.ElectrostaticSensor))
        MessageBuilder.Append("</Power>")
        Return MessageBuilder.ToString
    End Function

#End Region

    ''' <summary>
    ''' 【版CMessageUtility】AuthUserSettingataのSerializeを実施する
    ''' </summary>
    ''' <param name="AuthUserSetting">AuthUserSetting情報</param>
    ''' <param name="MessageNamespace">メッセージのnamespace</param>
    ''' <returns>SerializeされたXML</returns>
    ''' <remarks></remarks>
    Public Shared Function GetAuthUserSettingMessage(ByVal AuthUserSetting As DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting, ByVal MessageNamespace As String, ByVal HasTrack As Boolean, ByVal IsDelPassword As Boolean) As String

        Dim callReturn As String        '/* SDK修正 */

        Dim SetSetting As DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting  '/* SDK修正 */
        ' Every adjustment below is made on the object returned by Copy, and that object is what
        ' gets serialized.
        SetSetting = AuthUserSetting.Copy

        Try
            ' UserType must not be Nothing here, because the instance Equals would throw and the
            ' method would return "". After this If, TrackID is Nothing in both branches: Public
            ' users also lose TrackName and get OverWritePassword "false".
            If SetSetting.UserType.Equals("Public") Then     '/* SDK修正 */
                SetSetting.OverWritePassword = "false"        '2016/04/13
                SetSetting.TrackID = Nothing
                SetSetting.TrackName = Nothing
            Else
                If SetSetting.TrackID = "" Then
                    SetSetting.TrackID = Nothing
                End If
                '/* 2011年機能拡張対応 */
                SetSetting.TrackID = Nothing
            End If

            '/* SDK修正 */
            If HasTrack = False Then
                ' Without a track, TrackName is cleared as well, so neither track element is
                ' produced from a value.
                SetSetting.TrackID = Nothing
                SetSetting.TrackName = Nothing
            End If

            ' In VB a Nothing string compares equal to "", so both empty and Nothing passwords
            ' enter here. An empty password is kept as an empty element unless IsDelPassword is
            ' True, in which case Nothing drops the element.
            If SetSetting.Password = "" Then                    'パスワードは空（未設定）の場合、
                If IsDelPassword = True Then                    '削除あり
                    SetSetting.Password = Nothing               'エレメント自身を削除
                End If
                ' if no delete then not remove
            End If


            'パラメータがoff限定
            'BoxNumberLimitのLimitをnullにします。
            If Not SetSetting.BoxNumberLimit.IsLimitOn Then
                ' A Limit survives only while its IsLimitOn is true. The same rule repeats for
                ' BwPrint, ColorPrint and TotalPrint below.
                SetSetting.BoxNumberLimit.Limit = Nothing
            End If

            'パラメータがoff限定
            'BwPrintのLimitをnullにします。
            If Not SetSetting.BwPrint.IsLimitOn Then
                SetSetting.BwPrint.Limit = Nothing
            End If

            'パラメータがoff限定
            'ColorPrintのLimitをnullにします。
            If Not SetSetting.ColorPrint.IsLimitOn Then
                SetSetting.ColorPrint.Limit = Nothing
            End If

            'パラメータがoff限定
            'TotalPrintのLimitをnullにします。
            If Not SetSetting.TotalPrint.IsLimitOn Then
                SetSetting.TotalPrint.Limit = Nothing
            End If

            'パラメータがnull限定
            'UserTypeが"Public"の場合
            '・IconIDをnull
            '・AuthNoをnull
            If "Public".Equals(SetSetting.UserType) Then
                ' The Else branch applies to every UserType other than Public, not just Local.
                ' Public users drop IconID and AuthNo; all other users drop
                ' EnablePrintColorJobLimit instead.
                SetSetting.IconID = Nothing
                SetSetting.AuthNo = Nothing             'OK
            Else        'UserTypeが"Local"の場合
                '・EnablePrintColorJobLimitをnull
                SetSetting.FunctionLimit.EnablePrintColorJobLimit = Nothing         'OK
            End If

            'パラメータがnull
            'IconIDが""の場合
            '・IconIDをnull
            If SetSetting.IconID IsNot Nothing AndAlso SetSetting.IconID.Length = 0 Then
                ' An empty IconID is turned into Nothing, so an empty IconID value is not
                ' serialized. For Public users IconID is already Nothing at this point.
                SetSetting.IconID = Nothing
            End If

            'パラメータが存在してはいけない
            If SetSetting.CardAuthData IsNot Nothing Then
                ' Card and biometric data are cleared for every user type and every flag
                ' combination.
                SetSetting.CardAuthData = Nothing
            End If

            'パラメータが存在してはいけない
            If SetSetting.BiometricAuthData IsNot Nothing Then
                SetSetting.BiometricAuthData = Nothing
            End If

            ' The serialized text is patched as a string from here on, so any later change to
            ' element names must match these literal tags.
            callReturn = CXmlSerializeUtility.GetSerializedXml(SetSetting, GetType(DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting), MessageNamespace) '/* SDK修正 */

            ' IndexOf returns -1 when the tag is absent, and the > 0 test skips the insert then.
            ' Otherwise an ArraySize holding ReferGroupList.Count goes directly before
            ' <ReferLicenceGroup>; for example, two groups give
            ' <ArraySize>2</ArraySize><ReferLicenceGroup>. This step needs ReferLicence and its
            ' chain to be non-Nothing.
            Dim rgIdx As Integer = callReturn.IndexOf("<ReferLicenceGroup>")
            If rgIdx > 0 Then
                callReturn = callReturn.Insert(rgIdx, String.Format("<ArraySize>{0}</ArraySize>", SetSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count))
            End If

            'IO03-00370:Serializeで出力された"<TrackName />"は、api側にて不正になる為、"<TrackName></TrackName>"に書き替え
            callReturn = callReturn.Replace("<TrackName />", "<TrackName></TrackName>")

            ' The result has already had <TrackName /> rewritten as an explicit open and close
            ' pair.
            Return callReturn
        Catch ex As Exception
            ' Any exception, including a Nothing dereference in the steps above, becomes an empty
            ' string instead of reaching the caller.
            Return ""
        Finally
        End Try

    End Function

    ''' <summary>
    ''' 【版CMessageUtility】AuthDeviceSettingataのSerializeを実施する
    ''' </summary>
    ''' <param name="AuthDeviceSetting">AuthDeviceSetting情報</param>
    ''' <param name="MessageNamespace">メッセージのnamespace</param>
    ''' <returns>SerializeされたXML</returns>
    ''' <remarks></remarks>
    Public Shared Function GetAuthDeviceSettingMessage(ByVal AuthDeviceSetting As DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting, ByVal MessageNamespace As String) As String
        Dim callReturn As String
        Dim SaveSetting As DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting

        Dim textwriter As New StringWriter


        ' All clearing below is applied to the copy, which is the object serialized afterwards.
        SaveSetting = AuthDeviceSetting.Copy


        Try


            '/*****************************************************/
            '/* R2XVC5021VAUS起票対応 Start                       */
            '/*****************************************************/
            Select Case SaveSetting.AuthDataType
                ' AuthDataType decides which sub-settings survive. NONE drops CardAuthSetting,
                ' Android drops both settings, and Hid, HidIClass and ExtraCardType keep the card
                ' setting but drop its attribute setting. The other named cases drop only
                ' BiometricAuthSetting.
                Case CAuthDeviceSetting.AuthDataTypeEnum.NONE
                    SaveSetting.CardAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    SaveSetting.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    SaveSetting.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.BIOMETRIC
                    SaveSetting.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    SaveSetting.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                    SaveSetting.BiometricAuthSetting = Nothing
                    SaveSetting.CardAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.Hid, CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    SaveSetting.BiometricAuthSetting = Nothing
                    SaveSetting.CardAuthSetting.CardAuthAttributeSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.TouchCardCac
                    SaveSetting.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.TouchCardPiv
                    SaveSetting.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    SaveSetting.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    SaveSetting.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    SaveSetting.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                    SaveSetting.BiometricAuthSetting = Nothing
                    SaveSetting.CardAuthSetting.CardAuthAttributeSetting = Nothing
                Case Else
                    ' An unlisted type is handled like ExtraCardType only when IsExtraCardType
                    ' returns True; otherwise nothing is cleared. This branch reads
                    ' CardAuthSetting, so it must be set.
                    If SaveSetting.CardAuthSetting.IsExtraCardType() = True Then
                        SaveSetting.BiometricAuthSetting = Nothing
                        SaveSetting.CardAuthSetting.CardAuthAttributeSetting = Nothing
                    End If
            End Select
            '/*****************************************************/
            '/* R2XVC5021VAUS起票対応 End                         */
            '/*****************************************************/

            If SaveSetting.AuthDataType <> CAuthDeviceSetting.AuthDataTypeEnum.NONE AndAlso SaveSetting.CardAuthSetting IsNot Nothing Then
                ' For any type except NONE that still has a card setting, an empty CardType2 is
                ' turned into Nothing, so empty and missing values end up the same. NONE is
                ' excluded because its card setting was cleared above.
                If SaveSetting.CardAuthSetting.CardType2 Is Nothing OrElse SaveSetting.CardAuthSetting.CardType2.Length = 0 Then
                    SaveSetting.CardAuthSetting.CardType2 = Nothing
                End If
            End If

            ' The serialized text is patched afterwards only for Ssfc; every other type is
            ' returned as serialized.
            callReturn = CXmlSerializeUtility.GetSerializedXml(SaveSetting, GetType(DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting), MessageNamespace)

            '/*****************************************************/
            '/* R2VC5080 Start                                    */
            '/*****************************************************/
            If SaveSetting.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.Ssfc Then
                ' The count stays 0 when any link in the chain is Nothing, so an ArraySize element
                ' is still written, holding 0.
                Dim DiscriminationCodeAryCount As Integer = 0
                If Not SaveSetting.CardAuthSetting.CardAuthAttributeSetting Is Nothing AndAlso
                   Not SaveSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc Is Nothing AndAlso
                   Not SaveSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList Is Nothing Then
                    DiscriminationCodeAryCount = SaveSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Count
                End If
                ' With three codes, every <DiscriminationCodeList> becomes
                ' <DiscriminationCodeList><ArraySize>3</ArraySize>. Replace acts on all
                ' occurrences of the tag.
                Dim DiscriminationCodeListCount As String = "<DiscriminationCodeList><ArraySize>" & DiscriminationCodeAryCount & "</ArraySize>"
                callReturn = callReturn.Replace("<DiscriminationCodeList>", DiscriminationCodeListCount)
                ' Opening and closing tags written exactly as <CDiscriminationCodeinf> and
                ' </CDiscriminationCodeinf> are deleted, leaving their contents directly under the
                ' list.
                callReturn = callReturn.Replace("<CDiscriminationCodeinf>", "")
                callReturn = callReturn.Replace("</CDiscriminationCodeinf>", "")
            End If
            '/*****************************************************/
            '/* R2VC5080 End                                      */
            '/*****************************************************/
            Return callReturn
        Catch ex As Exception
            ' Any failure in clearing, serialization or patching returns an empty string.
            Return ""
        Finally
            ' The Finally closes the StringWriter on both the normal return and the exception
            ' path.
            If textwriter IsNot Nothing Then
                textwriter.Close()
            End If
        End Try

    End Function


    ''' <summary>
    ''' 【版CMessageUtility】TrackSettingataのSerializeを実施する
    ''' </summary>
    ''' <param name="TrackSetting">TrackSetting情報</param>
    ''' <param name="MessageNamespace">メッセージのnamespace</param>
    ''' <returns>SerializeされたXML</returns>
    ''' <remarks></remarks>
    Public Shared Function GetTrackSettingMessage(ByVal TrackSetting As DataObjectV54.Device.UserAuth.Parameter.CTrackSetting, ByVal MessageNamespace As String) As String

        Dim callReturn As String                '/* SDK修正 */

        Dim SetSetting As DataObjectV54.Device.UserAuth.Parameter.CTrackSetting     '/* SDK修正 */
        ' As in the other serializers, edits are applied to the Copy, and that copy is what gets
        ' serialized.
        SetSetting = TrackSetting.Copy

        Try
            'パラメータがoff限定
            'BoxNumberLimitのLimitをnullにします。
            If Not SetSetting.BoxNumberLimit.IsLimitOn Then
                ' A Limit is kept only while its IsLimitOn is true, for each of the four limit
                ' groups.
                SetSetting.BoxNumberLimit.Limit = Nothing
            End If

            'パラメータがoff限定
            'BwPrintのLimitをnullにします。
            If Not SetSetting.BwPrint.IsLimitOn Then
                SetSetting.BwPrint.Limit = Nothing
            End If

            'パラメータがoff限定
            'ColorPrintのLimitをnullにします。
            If Not SetSetting.ColorPrint.IsLimitOn Then
                SetSetting.ColorPrint.Limit = Nothing
            End If

            'パラメータがoff限定
            'TotalPrintのLimitをnullにします。
            If Not SetSetting.TotalPrint.IsLimitOn Then
                SetSetting.TotalPrint.Limit = Nothing
            End If

            With SetSetting.FunctionLimit
                ' Each Enable flag is overwritten by its 2-suffixed counterpart before
                ' serializing, so the message carries the 2 value. For example, if EnableScan2
                ' holds off and EnableScan holds on, the message carries off.
                .EnablePrint = .EnablePrint2
                .EnablePrintSend = .EnablePrintSend2
                .EnableScan = .EnableScan2
                .EnableCopy = .EnableCopy2
                .EnableFaxSend = .EnableFaxSend2
            End With

            callReturn = CXmlSerializeUtility.GetSerializedXml(SetSetting, GetType(DataObjectV54.Device.UserAuth.Parameter.CTrackSetting), MessageNamespace)        '/* SDK修正 */

            Return callReturn
        Catch ex As Exception
            ' Any exception yields an empty string.
            Return ""
        Finally
        End Try

    End Function

    ''' <summary>
    ''' XMLメッセージからBoxIDの値を取得する
    ''' </summary>
    ''' <param name="xmlMessage">XMLメッセージ</param>
    ''' <param name="MessageNamespace">対象メッセージのnamespace</param>
    ''' <returns>取得されたBoxID、該当BoxIDが見つからない場合は空文字を返す</returns>
    Public Shared Function ExtractBoxID(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        Dim xmlDoc As New XmlDocument
        ' With no resolver, loading the text does not fetch external DTDs or entities.
        xmlDoc.XmlResolver = Nothing
        ' LoadXml runs outside the Try, so malformed XML throws to the caller instead of returning
        ' "".
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNsMgr.AddNamespace("m", MessageNamespace)


        Dim targetNode As XmlNode
        Try
            ' The XPath has no prefix, so it matches only BoxID elements in no namespace. The
            ' first match in document order is used, and its first text child becomes the result.
            targetNode = xmlDoc.SelectSingleNode("//BoxID/text()")
        Catch ex As Exception
            targetNode = Nothing
        End Try

        ' A missing BoxID element, or one with no text child such as <BoxID/>, returns "".
        If targetNode Is Nothing Then
            Return ""
        End If

        Return targetNode.Value
    End Function

    ''' <summary>
    ''' 【版CMessageUtility】XMLメッセージからSetPackageDataResultの値を取得する
    ''' </summary>
    ''' <param name="xmlMessage">XMLメッセージ</param>
    ''' <param name="MessageNamespace">対象メッセージのnamespace</param>
    ''' <returns>取得された結果</returns>
    Public Shared Function SetDevRptSetPackageDataResult(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Message.CDevRptSetPackageDataResult
        Dim xmlDoc As New XmlDocument
        xmlDoc.XmlResolver = Nothing
        ' Malformed XML throws to the caller here as well, because LoadXml is outside the Try.
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNsMgr.AddNamespace("m", MessageNamespace)


        Dim targetNode As XmlNode       '/* SDK修正 */
        Try
            ' The prefix m is bound to MessageNamespace, so the result element must be in that
            ' namespace. If it is absent, targetNode is Nothing, OuterXml throws, and the Catch
            ' returns Nothing.
            targetNode = xmlDoc.SelectSingleNode("//m:DevRptSetPackageDataResult", xmlNsMgr)

            ' Only the matched element's own XML is deserialized, not the whole message.
            Dim setDataResult As DRADEVIO.bt.psa.v4.Utility.Message.CDevRptSetPackageDataResult = CType(DRADEVIO.bt.psa.v4.Utility.CXmlSerializeUtility.GetDeserializedObject(targetNode.OuterXml, GetType(DRADEVIO.bt.psa.v4.Utility.Message.CDevRptSetPackageDataResult), MessageNamespace), Message.CDevRptSetPackageDataResult)

            Return setDataResult
        Catch ex As Exception
            targetNode = Nothing
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' BOX名をAbbrに設定する
    ''' </summary>
    ''' <param name="abbrlist">短縮宛先リスト</param>
    ''' <param name="boxlist">ボックスリスト</param>
    ''' <remarks></remarks>
    Public Shared Sub SetBoxNameToAbbr(ByVal abbrlist As Address.CAbbrCollection, ByVal boxlist As Box.CUserBoxList)
        ' If either list is Nothing, no address is changed.
        If abbrlist Is Nothing Then
            Return
        End If
        If boxlist Is Nothing Then
            Return
        End If
        ' Box names are keyed by BoxID. Assigning through the indexer adds or replaces an entry,
        ' so when two boxes share an ID the last one wins.
        Dim boxids As New Hashtable()
        Dim boxInfo As Box.CBoxInfo
        For Each boxInfo In boxlist
            boxids(boxInfo.BoxID) = boxInfo.Name
        Next
        Dim abbr As Address.CAbbr
        For Each abbr In abbrlist
            ' Only box-mode addresses whose BoxID is in the table get their Name replaced; every
            ' other address keeps its existing Name. For example, a box with BoxID 1 named Sales
            ' sets Name to Sales on an address pointing at BoxID 1.
            If abbr.IsSendModeTypeBox() AndAlso boxids.ContainsKey(abbr.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                abbr.SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(boxids(abbr.SendConfiguration.AddressInfo.BoxMode.BoxID))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns "" for a missing node, otherwise the node's Value, which is Nothing for element
    ''' nodes and set only for text-like nodes.
    ''' </summary>
    Private Shared Function isNullStr(ByVal node As System.Xml.XmlNode) As String
        If node Is Nothing Then
            Return ""
        Else
            Return node.Value
        End If

    End Function


End Class
End Namespace
