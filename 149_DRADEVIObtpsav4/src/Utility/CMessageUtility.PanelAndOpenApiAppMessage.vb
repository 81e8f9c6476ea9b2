' Builds XML message fragments from device setting objects and reads values back out of device
' reply XML. The Permanent, Openapi and group list functions write fixed element sequences with a
' StringBuilder, passing most values through ToSafeHtml. The authentication functions work on a
' Copy of their setting: they clear members that must not be sent, serialize the copy with
' CXmlSerializeUtility, then patch the resulting text by adding ArraySize elements or rewriting
' tags. The parsing functions load reply text into an XmlDocument and pick out a single node, and
' SetBoxNameToAbbr copies box names from a box list onto address entries. All members are Shared
' and keep no state between calls, and several return an empty string or Nothing when a step
' inside their Try fails.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace Utility
Partial Public Class CMessageUtility

#Region "Create Partial Messages"

#Region "本体設定"

#Region "本体設定/本体設定"
    '**********************************************************************
    '機能：システム設定をXML文字列に変換する
    '引数：
    '戻値：
    '機能説明：[0038]号機種対応 メーカー名称変換対応
    '備考：
    '**********************************************************************
    Public Shared Function GetPermanentSettingSystemMessage(ByVal SystemPermanentSetting As DataObjectV53.Device.AdminSetting.Permanent.CSystemPermanentSetting, ByVal MessageNamespace As String) As String
        ' Writes a fixed System/DeviceNameAddrSetting block holding exactly one Name and one
        ' Address element, each value passed through ToSafeHtml before insertion.
        Dim resultStr As New System.Text.StringBuilder
        resultStr.Append("<System>")
        resultStr.Append("<DeviceNameAddrSetting>")
        resultStr.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Name)))
        resultStr.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Address)))
        resultStr.Append("</DeviceNameAddrSetting>")
        resultStr.Append("</System>")
        Return resultStr.ToString()
    End Function

#End Region



#Region "本体設定/パネル設定"
    '**********************************************************************
    '機能：パネル設定をXML文字列に変換する
    '引数：
    '戻値：
    '機能説明：[0042]パネルタスクノード抽出処理追加
    '備考：
    '**********************************************************************
    Public Shared Function GetPermanentSettingPanelMessage(ByVal PanelPermanentSetting As DataObjectV53.Device.AdminSetting.Permanent.CPanel, ByVal MessageNamespace As String) As String
        ' Builds Panel/ApplicationKey with the keys always in the order Key1, Key2, Key3, and each
        ' key may be followed directly by its own ApplicationId element.
        Dim resultStr As New System.Text.StringBuilder
        resultStr.Append("<Panel>")
        resultStr.Append("<ApplicationKey>")
        resultStr.Append(String.Format("<Key1>{0}</Key1>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key1)))
        ' ApplicationIdN is written only when its key equals "OpenapiAppliAndIws", right after
        ' that Key element. For example, Key1 set to that value and Key2 set to anything else
        ' gives Key1, ApplicationId1, Key2, Key3. A Nothing key compares as an empty string in VB,
        ' so it simply skips the id.
        If PanelPermanentSetting.ApplicationKey.Key1 = "OpenapiAppliAndIws" Then
            resultStr.Append(String.Format("<ApplicationId1>{0}</ApplicationId1>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId1)))
        End If
        resultStr.Append(String.Format("<Key2>{0}</Key2>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key2)))
        If PanelPermanentSetting.ApplicationKey.Key2 = "OpenapiAppliAndIws" Then
            resultStr.Append(String.Format("<ApplicationId2>{0}</ApplicationId2>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId2)))
        End If
        resultStr.Append(String.Format("<Key3>{0}</Key3>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key3)))
        If PanelPermanentSetting.ApplicationKey.Key3 = "OpenapiAppliAndIws" Then
            resultStr.Append(String.Format("<ApplicationId3>{0}</ApplicationId3>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId3)))
        End If
        resultStr.Append("</ApplicationKey>")
        resultStr.Append("</Panel>")
        Return resultStr.ToString()
    End Function

    '<summary>
    'Openapiアプリリスト 用XMLメッセージ生成
    '</summary>
    '<param name="OpenapiAppList"></param>
    '<param name="MessageNamespace"></param>
    '<returns></returns>
    Public Shared Function GetOpenapiAppList(ByVal OpenapiAppList As DataObjectV53.Device.AdminSetting.Permanent.COpenapiAppList, ByVal MessageNamespace As String) As String
        ' Lists application names flat: each entry adds one AppListName directly under
        ' OpenapiAppList, with no per-item wrapper and no ArraySize count, so an empty list yields
        ' only the open and close tags.
        Dim resultStr As New System.Text.StringBuilder
        Dim openapiApp As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COpenapiApp

        resultStr.Append("<OpenapiAppList>")
        For Each openapiApp In OpenapiAppList
            resultStr.Append(String.Format("<AppListName>{0}</AppListName>", ToSafeHtml(openapiApp.AppListName)))
        Next
        resultStr.Append("</OpenapiAppList>")
        Return resultStr.ToString()
    End Function

    Public Shared Function GetOpenapiAppGroup(ByVal OpenapiAppGroupList As DataObjectV53.Device.AdminSetting.Permanent.COpenapiAppGroupList, ByVal MessageNamespace As String) As String
        Dim resultStr As New System.Text.StringBuilder
        Dim openapiAppGroup As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup

        resultStr.Append("<OpenapiAppGroupList>")
        ' ArraySize comes first and equals the collection's Count, so the receiver sees the item
        ' total before the items. For example, three groups give <ArraySize>3</ArraySize> followed
        ' by three OpenapiAppGroup blocks.
        resultStr.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(OpenapiAppGroupList.Count.ToString())))
        For Each openapiAppGroup In OpenapiAppGroupList
            resultStr.Append("<OpenapiAppGroup>")
            resultStr.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(openapiAppGroup.Index)))
            ' AutoAllocate is always written as Off; no value from the group object feeds it.
            resultStr.Append(String.Format("<AutoAllocate>{0}</AutoAllocate>", ToSafeHtml("Off")))
            resultStr.Append(String.Format("<IconRegistration>{0}</IconRegistration>", ToSafeHtml(openapiAppGroup.IconRegistration)))
            resultStr.Append(String.Format("<Enable>{0}</Enable>", ToSafeHtml(openapiAppGroup.Enable)))
            resultStr.Append(String.Format("<GroupName>{0}</GroupName>", ToSafeHtml(openapiAppGroup.GroupName)))
            resultStr.Append("</OpenapiAppGroup>")
        Next
        resultStr.Append("</OpenapiAppGroupList>")
        Return resultStr.ToString()
    End Function

    Public Shared Function GetGroupAffiliationAppList(ByVal GroupAffiliationAppList As DataObjectV53.Device.AdminSetting.Permanent.CGroupAffiliationAppList, ByVal MessageNamespace As String) As String
        Dim resultStr As New System.Text.StringBuilder
        Dim groupAffiliationApp As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp

        resultStr.Append("<GroupAffiliationAppList>")
        ' Same layout as the group list: ArraySize with the Count, then one GroupAffiliationApp
        ' per entry pairing its AppId with its AppGroupIndex.
        resultStr.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(GroupAffiliationAppList.Count.ToString())))
        For Each groupAffiliationApp In GroupAffiliationAppList
            resultStr.Append("<GroupAffiliationApp>")
            resultStr.Append(String.Format("<AppId>{0}</AppId>", ToSafeHtml(groupAffiliationApp.AppId)))
            resultStr.Append(String.Format("<AppGroupIndex>{0}</AppGroupIndex>", ToSafeHtml(groupAffiliationApp.AppGroupIndex)))
            resultStr.Append("</GroupAffiliationApp>")
        Next
        resultStr.Append("</GroupAffiliationAppList>")
        Return resultStr.ToString()
    End Function

    '**********************************************************************
    '機能：パネルトップメニュー設定をXML文字列に変換する
    '引数：
    '戻値：
    '機能説明：[0038]号機種対応 メーカー名称変換対応
    '備考：
    '**********************************************************************
    Public Shared Function GetPermanentSettingPanelTopMenuList(ByVal PanelTopMenuList As DataObjectV53.Device.AdminSetting.Permanent.CPanelTopMenuList, ByVal MessageNamespace As String) As String
        Dim resultStr As New System.Text.StringBuilder
        Dim panelTopMenu As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CPanelTopMenu

        ' The outer element is PanelTopMenu and each entry is wrapped in PanelTopMenuList, the
        ' reverse of the naming used by the other list builders here; ArraySize holds the entry
        ' count.
        resultStr.Append("<PanelTopMenu>")
        resultStr.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(PanelTopMenuList.Count.ToString())))
        For Each panelTopMenu In PanelTopMenuList
            resultStr.Append("<PanelTopMenuList>")
            ' Index and SelectFunction are written for every entry; each element after them is
            ' optional.
            resultStr.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(panelTopMenu.Index)))
            resultStr.Append(String.Format("<SelectFunction>{0}</SelectFunction>", ToSafeHtml(panelTopMenu.SelectFunction)))
            ' Each optional field is emitted only when its string is non-empty, so an entry with
            ' only Application set produces Index, SelectFunction and Application. Element order
            ' is fixed by this sequence, not by which fields happen to be set.
            If panelTopMenu.Application.Length > 0 Then
                resultStr.Append(String.Format("<Application>{0}</Application>", ToSafeHtml(panelTopMenu.Application)))
            End If
            If panelTopMenu.CopySetting.Length > 0 Then
                ' The CopySetting property goes out under the element name Copy.
                resultStr.Append(String.Format("<Copy>{0}</Copy>", ToSafeHtml(panelTopMenu.CopySetting)))
            End If
            If panelTopMenu.ScanFax.Length > 0 Then
                resultStr.Append(String.Format("<ScanFax>{0}</ScanFax>", ToSafeHtml(panelTopMenu.ScanFax)))
            End If
            If panelTopMenu.SystemBox.Length > 0 Then
                resultStr.Append(String.Format("<SystemBox>{0}</SystemBox>", ToSafeHtml(panelTopMenu.SystemBox)))
            End If
            If panelTopMenu.CopyProgramId.Length > 0 Then
                resultStr.Append(String.Format("<CopyProgramId>{0}</CopyProgramId>", ToSafeHtml(panelTopMenu.CopyProgramId)))
            End If
            If panelTopMenu.CopyProgramIconId.Length > 0 Then
                resultStr.Append(String.Format("<CopyProgramIconId>{0}</CopyProgramIconId>", ToSafeHtml(panelTopMenu.CopyProgramIconId)))
            End If
            If panelTopMenu.ScanFaxProgramId.Length > 0 Then
                resultStr.Append(String.Format("<ScanFaxProgramId>{0}</ScanFaxProgramId>", ToSafeHtml(panelTopMenu.ScanFaxProgramId)))
            End If
            If panelTopMenu.ScanFaxProgramIconId.Length > 0 Then
                resultStr.Append(String.Format("<ScanFaxProgramIconId>{0}</ScanFaxProgramIconId>", ToSafeHtml(panelTopMenu.ScanFaxProgramIconId)))
            End If
            If panelTopMenu.OpenapiAppliName.Length > 0 Then
                resultStr.Append(String.Format("<OpenapiAppliName>{0}</OpenapiAppliName>", ToSafeHtml(panelTopMenu.OpenapiAppliName)))
            End If
            If panelTopMenu.OpenapiAppliListIconId.Length > 0 Then
                resultStr.Append(String.Format("<OpenapiAppliListIconId>{0}</OpenapiAppliListIconId>", ToSafeHtml(panelTopMenu.OpenapiAppliListIconId)))
            End If
            If panelTopMenu.OpenapiAppGroupId.Length > 0 Then
                resultStr.Append(String.Format("<OpenapiAppGroupId>{0}</OpenapiAppGroupId>", ToSafeHtml(panelTopMenu.OpenapiAppGroupId)))
            End If
            resultStr.Append("</PanelTopMenuList>")
        Next
        resultStr.Append("</PanelTopMenu>")
        Return resultStr.ToString()
    End Function

#End Region

#Region "本体設定/電源設定"
    '**********************************************************************
    '機能：電源設定をXML文字列に変換する
    '引数：
    '戻値：
    '機能説明：
    '備考：[0025]電子式センサー 対応
    '**********************************************************************
    Public Shared Function GetPermanentSettingPowerMessage(ByVal Power As DataObjectV53.Device.AdminSetting.Permanent.CPower, ByVal MessageNamespace As String) As String
        Dim resultStr As New System.Text.StringBuilder

        ' Power values are written in a fixed element order: LowPower, SleepMode, DeepSleep,
        ' SavePowerKey, AutoPowerOff, FaxScanPowerSave, ElectrostaticSensor.
        resultStr.Append("<Power>")
        resultStr.Append(String.Format("<LowPower><Value>{0}</Value></LowPower>", Power.LowPower.Value))
        resultStr.Append("<SleepMode>")
        ' Only SleepMode.Enable is lowercased, so "True" becomes "true"; the DeepSleep and
        ' AutoPowerOff Enable values are written exactly as stored.
        resultStr.Append(String.Format("<Enable>{0}</Enable>", Power.SleepMode.Enable.ToLower))
        resultStr.Append(String.Format("<Value>{0}</Value>", Power.SleepMode.Value))
        resultStr.Append("</SleepMode>")
        resultStr.Append("<DeepSleep>")
        resultStr.Append(String.Format("<Enable>{0}</Enable>", Power.DeepSleep.Enable))
        resultStr.Append("</DeepSleep>")
        resultStr.Append(String.Format("<SavePowerKey>{0}</SavePowerKey>", Power.SavePowerKey))
        resultStr.Append("<AutoPowerOff>")
        resultStr.Append(String.Format("<Enable>{0}</Enable>", Power.AutoPowerOff.Enable))
        resultStr.Append("<Time>")
        ' The power-off time is split into separate Hour and Minute elements inside Time.
        resultStr.Append(String.Format("<Hour>{0}</Hour>", Power.AutoPowerOff.Time.Hour))
        resultStr.Append(String.Format("<Minute>{0}</Minute>", Power.AutoPowerOff.Time.Minute))
        resultStr.Append("</Time>")
        resultStr.Append("</AutoPowerOff>")
        resultStr.Append(String.Format("<FaxScanPowerSave>{0}</FaxScanPowerSave>", Power.FaxScanPowerSave))
        resultStr.Append(String.Format("<ElectrostaticSensor>{0}</ElectrostaticSensor>", Power.ElectrostaticSensor))
        resultStr.Append("</Power>")
        Return resultStr.ToString()
    End Function

#End Region


#End Region

#Region "管理者認証設定"

#Region "設定/ユーザー認証"
    '**********************************************************************
    '機能：[0042]ユーザー認証 標準認証設定メッセージを作成
    '引数：AuthUserSetting-管理者認証のすべての設定値
    'MessageNamespace-XMLネームスペース
    '戻値：[0042]ユーザー認証 標準認証設定用XMLメッセージ文字列
    '機能説明：
    '備考：
    '**********************************************************************
    Public Shared Function GetAuthUserSettingMessage(ByVal AuthUserSetting As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByVal MessageNamespace As String, ByVal HasTrack As Boolean, ByVal IsDelPassword As Boolean) As String
        Dim Message As String

        ' Builds the user setting message by editing a Copy of the input and serializing it. Any
        ' exception inside the Try, including one from a missing sub-object, makes the function
        ' return an empty string instead of throwing.
        Dim Temp As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting = AuthUserSetting.Copy
        Try
            ' Public users send neither track data nor an overwrite-password value. A Nothing
            ' UserType makes this Equals call throw, which ends in the empty-string return.
            If Temp.UserType.Equals("Public") Then
                Temp.OverWritePassword = "false"
                Temp.TrackID = Nothing
                Temp.TrackName = Nothing
            Else
                'Trakk ID が null の場合がある
                If Temp.TrackID = "" Then
                    Temp.TrackID = Nothing
                End If
                Temp.TrackID = Nothing
            End If

            ' HasTrack False drops TrackID and TrackName for every user type, applied after the
            ' type-based handling above.
            If Not HasTrack Then
                Temp.TrackID = Nothing
                Temp.TrackName = Nothing
            End If

            ' An empty password is cleared only when IsDelPassword is True; otherwise the empty
            ' string stays on the copy.
            If Temp.Password = "" Then
                If IsDelPassword Then
                    Temp.Password = Nothing
                End If
            End If

            ' For each limited counter (BoxNumberLimit, BwPrint, ColorPrint, TotalPrint), a limit
            ' that is switched off has its Limit value cleared, so only active limits carry a
            ' number.
            If Temp.BoxNumberLimit.IsLimitOn = False Then
                Temp.BoxNumberLimit.Limit = Nothing
            End If

            If Temp.BwPrint.IsLimitOn = False Then
                Temp.BwPrint.Limit = Nothing
            End If
            If Temp.ColorPrint.IsLimitOn = False Then
                Temp.ColorPrint.Limit = Nothing
            End If
            If Temp.TotalPrint.IsLimitOn = False Then
                Temp.TotalPrint.Limit = Nothing
            End If

            ' Public users lose IconID and AuthNo; every other user type instead loses
            ' FunctionLimit.EnablePrintColorJobLimit.
            If "Public".Equals(Temp.UserType) Then
                Temp.IconID = Nothing
                Temp.AuthNo = Nothing
            Else
                Temp.FunctionLimit.EnablePrintColorJobLimit = Nothing
            End If

            ' An IconID that is set but empty is treated like no IconID; the Nothing test comes
            ' first so Length is never read on Nothing.
            If (Not Temp.IconID Is Nothing) AndAlso Temp.IconID.Length = 0 Then
                Temp.IconID = Nothing
            End If

            ' Card and biometric auth data are cleared on the copy whatever the user type.
            If Not Temp.CardAuthData Is Nothing Then
                Temp.CardAuthData = Nothing
            End If
            If Not Temp.BiometricAuthData Is Nothing Then
                Temp.BiometricAuthData = Nothing
            End If

            ' The serializer sees the copy only after all the clearing above, so the order of
            ' these steps decides what reaches the XML.
            Message = CXmlSerializeUtility.GetSerializedXml(Temp, GetType(DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting), MessageNamespace)

            ' ArraySize is inserted immediately before the first <ReferLicenceGroup> tag and holds
            ' the ReferGroupList count. For example, a tag at offset 150 with 2 groups gives
            ' ...<ArraySize>2</ArraySize><ReferLicenceGroup>.... IndexOf returns -1 when the tag
            ' is absent, and this test also skips a match at offset 0.
            Dim index As Integer = Message.IndexOf("<ReferLicenceGroup>")
            If index > 0 Then
                'サイズ要素を追加する
                Message = Message.Insert(index, String.Format("<ArraySize>{0}</ArraySize>", Temp.ReferLicence.ReferGroupSetting.ReferGroupList.Count))
            End If
            'A0B8_2480 対策
            Message = Message.Replace("<TrackName />", "<TrackName></TrackName>")

            Return Message
        Catch ex As Exception
            Return ""
        Finally

        End Try
    End Function
#End Region

#Region "認証デバイス設定"
    '**********************************************************************
    '機能：[0042]認証デバイス利用 認証デバイス設定メッセージを作成
    '引数：AuthDeviceSetting-認証デバイス設定
    'MessageNamespace-XMLネームスペース
    '戻値：認証デバイス設定用XMLメッセージ文字列
    '機能説明：
    '備考：
    '**********************************************************************
    Public Shared Function GetAuthDeviceSettingMessage(ByVal AuthDeviceSetting As DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting, ByVal MessageNamespace As String) As String
        Dim Message As String
        Dim writer As New IO.StringWriter
        ' Trims a Copy of the device setting according to AuthDataType, serializes it, and for
        ' Ssfc patches the discrimination code list in the text. Any exception inside the Try
        ' yields an empty string.
        Dim Tmp As DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting = AuthDeviceSetting.Copy

        Try
            ' Each case clears the sub-setting the selected type does not use. Biometric drops the
            ' card block, the card types drop the biometric block, and TouchCardCac drops both.
            ' FcfGeneral, FcfCampus and ExtraCardType also drop CardAuthAttributeSetting.
            Select Case Tmp.AuthDataType
                Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    Tmp.CardAuthSetting = Nothing
                Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    Tmp.BiometricAuthSetting = Nothing
                Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    Tmp.BiometricAuthSetting = Nothing
                Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    Tmp.BiometricAuthSetting = Nothing
                Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    Tmp.BiometricAuthSetting = Nothing
                Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.TouchCardCac
                    Tmp.BiometricAuthSetting = Nothing
                    Tmp.CardAuthSetting = Nothing
                Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral, _
                        DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    Tmp.BiometricAuthSetting = Nothing
                    Tmp.CardAuthSetting.CardAuthAttributeSetting = Nothing
                Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    Tmp.BiometricAuthSetting = Nothing
                Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    Tmp.BiometricAuthSetting = Nothing
                Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    Tmp.BiometricAuthSetting = Nothing
                Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                    Tmp.BiometricAuthSetting = Nothing
                Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.TouchCardPiv
                    Tmp.BiometricAuthSetting = Nothing
                Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                    Tmp.BiometricAuthSetting = Nothing
                    Tmp.CardAuthSetting.CardAuthAttributeSetting = Nothing
                Case Else
                    ' Types not listed get the ExtraCardType trimming only when
                    ' CardAuthSetting.IsExtraCardType() returns True; otherwise nothing is cleared
                    ' here.
                    If Tmp.CardAuthSetting.IsExtraCardType() Then
                        Tmp.BiometricAuthSetting = Nothing
                        Tmp.CardAuthSetting.CardAuthAttributeSetting = Nothing
                    End If
            End Select

            ' Unknown and any other type whose CardAuthSetting was cleared above skip this block.
            ' An empty CardType2 is treated the same as a missing one.
            If Tmp.AuthDataType <> DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric AndAlso Tmp.CardAuthSetting IsNot Nothing Then
                If Tmp.CardAuthSetting.CardType2 Is Nothing OrElse Tmp.CardAuthSetting.CardType2.Length = 0 Then
                    Tmp.CardAuthSetting.CardType2 = Nothing
                End If

            End If

            Message = CXmlSerializeUtility.GetSerializedXml(Tmp, GetType(DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting), MessageNamespace)
            '認証切替方式が"Discrimination"の場合
            If Tmp.AuthDataType = DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc Then
                Dim iArraySize As Integer = 0
                ' ArraySize stays 0 when any link in the
                ' CardAuthAttributeSetting.Ssfc.DiscriminationCodeList chain is Nothing.
                If (Not (Tmp.CardAuthSetting.CardAuthAttributeSetting) Is Nothing) AndAlso _
                   (Not (Tmp.CardAuthSetting.CardAuthAttributeSetting.Ssfc) Is Nothing) AndAlso _
                   (Not (Tmp.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList) Is Nothing) _
                Then
                    iArraySize = Tmp.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Count
                End If

                '削除タグ置換(「<DiscriminationCodeList>」を「<DiscriminationCodeList><ArraySize></ArraySize>」)
                Dim new_tag As String = ("<DiscriminationCodeList>" _
                                    & ("<ArraySize>" _
                                    & (iArraySize & "</ArraySize>")))
                ' Replace hits every exact <DiscriminationCodeList> tag, and the next two Replace
                ' calls strip the CDiscriminationCodeinf wrappers so item contents sit directly in
                ' the list. For example, two codes give
                ' <DiscriminationCodeList><ArraySize>2</ArraySize> followed by the two items'
                ' inner elements.
                Message = Message.Replace("<DiscriminationCodeList>", new_tag)
                '削除タグ置換(「<CDiscriminationCodeinf>」を「」)
                Message = Message.Replace("<CDiscriminationCodeinf>", "")
                '削除タグ置換(「</CDiscriminationCodeinf>」を「」)
                Message = Message.Replace("</CDiscriminationCodeinf>", "")
            End If

            Return Message
        Catch ex As Exception
            Return ""
        Finally
            If Not writer Is Nothing Then
                writer.Close()
            End If
        End Try
    End Function
#End Region


#Region "設定/ユーザー認証/トラック"
    '**********************************************************************
    '機能：[0042]ユーザー認証 トラック設定メッセージを作成
    '引数：AuthUserSetting-管理者認証のすべての設定値
    'MessageNamespace-XMLネームスペース
    '戻値：[0042]ユーザー認証 トラック設定用XMLメッセージ文字列
    '機能説明：
    '備考：
    '**********************************************************************
    Public Shared Function GetTrackSettingMessage(ByVal TrackSetting As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByVal MessageNamespace As String) As String
        ' Serializes a Copy of the track setting after clearing switched-off limits and remapping
        ' the function flags; any exception inside the Try returns an empty string.
        Dim Temp As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting = TrackSetting.Copy
        Try

            Dim Message As String

            ' Same limit rule as the user setting: when IsLimitOn is False the Limit value is
            ' cleared, for BoxNumberLimit, BwPrint, ColorPrint and TotalPrint.
            If Temp.BoxNumberLimit.IsLimitOn = False Then
                Temp.BoxNumberLimit.Limit = Nothing
            End If

            If Temp.BwPrint.IsLimitOn = False Then
                Temp.BwPrint.Limit = Nothing
            End If
            If Temp.ColorPrint.IsLimitOn = False Then
                Temp.ColorPrint.Limit = Nothing
            End If
            If Temp.TotalPrint.IsLimitOn = False Then
                Temp.TotalPrint.Limit = Nothing
            End If

            '[0033]
            With Temp.FunctionLimit
                ' The primary Enable flags are overwritten from their 2-suffixed counterparts
                ' before serialization. The serialized primary flags therefore hold the
                ' EnablePrint2, EnablePrintSend2, EnableScan2, EnableCopy2 and EnableFaxSend2
                ' values.
                .EnablePrint = .EnablePrint2
                .EnablePrintSend = .EnablePrintSend2
                .EnableScan = .EnableScan2
                .EnableCopy = .EnableCopy2
                .EnableFaxSend = .EnableFaxSend2

            End With

            Message = CXmlSerializeUtility.GetSerializedXml(Temp, GetType(DataObjectV53.Device.UserAuth.Parameter.CTrackSetting), MessageNamespace)

            Return Message
        Catch ex As Exception
            Return ""
        Finally

        End Try
    End Function

#End Region

#End Region

    ''' <summary>
    ''' Returns the text of the first BoxID element in document order, or an empty string when none
    ''' is found or the XPath call throws.
    ''' </summary>
    Public Shared Function ExtractBoxID(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        Dim xmldoc As Xml.XmlDocument
        Dim xmlnamespaces As Xml.XmlNamespaceManager
        Dim selectedNode As Xml.XmlNode

        xmldoc = New Xml.XmlDocument
        ' With XmlResolver set to Nothing, LoadXml resolves no external resources. Malformed input
        ' makes LoadXml throw, and because this is outside the Try the exception reaches the
        ' caller.
        xmldoc.XmlResolver = Nothing
        xmldoc.LoadXml(xmlMessage)
        xmlnamespaces = New Xml.XmlNamespaceManager(xmldoc.NameTable)
        xmlnamespaces.AddNamespace("m", MessageNamespace)

        Try
            ' The XPath has no prefix, so under XPath 1.0 it matches only BoxID elements in no
            ' namespace, at any depth.
            selectedNode = xmldoc.SelectSingleNode("//BoxID/text()")
        Catch ex As Exception
            selectedNode = Nothing
        End Try
        If selectedNode Is Nothing Then
            Return ""
        End If
        Return selectedNode.Value
    End Function

#Region "ジョブ"

    ''' <summary>
    ''' Finds the first DevRptSetPackageDataResult element in MessageNamespace anywhere in the reply
    ''' and deserializes its OuterXml. A Nothing result means either the element was absent or
    ''' deserialization failed.
    ''' </summary>
    Public Shared Function SetDevRptSetPackageDataResult(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Message.CDevRptSetPackageDataResult
        Dim xmldoc As Xml.XmlDocument
        Dim xmlnamespaces As Xml.XmlNamespaceManager
        Dim selectedNode As Xml.XmlNode
        Dim retObject As Message.CDevRptSetPackageDataResult
        Dim tmpObject As Message.CDevRptSetPackageDataResult

        xmldoc = New Xml.XmlDocument
        xmldoc.XmlResolver = Nothing
        ' LoadXml runs before the Try, so invalid XML throws to the caller rather than producing
        ' Nothing.
        xmldoc.LoadXml(xmlMessage)
        xmlnamespaces = New Xml.XmlNamespaceManager(xmldoc.NameTable)
        xmlnamespaces.AddNamespace("m", MessageNamespace)

        Try
            selectedNode = xmldoc.SelectSingleNode("//m:DevRptSetPackageDataResult", xmlnamespaces)
            ' When no node matches, selectedNode is Nothing and reading OuterXml throws, which the
            ' Catch turns into a Nothing result.
            tmpObject = CType(CXmlSerializeUtility.GetDeserializedObject(selectedNode.OuterXml, GetType(Message.CDevRptSetPackageDataResult), MessageNamespace), Message.CDevRptSetPackageDataResult)
            retObject = tmpObject
        Catch ex As Exception
            selectedNode = Nothing
            retObject = Nothing
        End Try

        Return retObject
    End Function

#End Region

#End Region

    ''' <summary>
    ''' アドレス帳に登録されているBoxの情報のBox番号をもとにBox名称を取得
    ''' </summary>
    ''' <param name="abbrlist"></param>
    ''' <param name="boxlist"></param>
    ''' <remarks></remarks>
    Public Shared Sub SetBoxNameToAbbr(ByVal abbrlist As DataObjectV53.Device.Address.CAbbrCollection, ByVal boxlist As DataObjectV53.Device.Box.CUserBoxList)
        ' Either list being Nothing leaves the address entries unchanged.
        If abbrlist Is Nothing Then
            Exit Sub
        End If
        If boxlist Is Nothing Then
            Exit Sub
        End If

        ' Maps each BoxID to its box name; assigning through the indexer lets a later box with the
        ' same BoxID replace an earlier one.
        Dim boxtable As New Hashtable
        For Each box As DataObjectV53.Device.Box.CBoxInfo In boxlist
            boxtable(box.BoxID) = box.Name
        Next

        ' Only box-type send entries whose BoxID is in the table get a name, so with boxes 1 Sales
        ' and 2 Dev, an entry pointing at box 2 becomes Dev. Other entries keep their current
        ' Name. Convert.ToString turns a Nothing name into an empty string.
        For Each addr As DataObjectV53.Device.Address.CAbbr In abbrlist
            If addr.IsSendModeTypeBox AndAlso boxtable.ContainsKey(addr.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                addr.SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(boxtable(addr.SendConfiguration.AddressInfo.BoxMode.BoxID))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the node's Value, or an empty string when the node is Nothing. XmlNode.Value is
    ''' Nothing for element nodes, so only text or attribute nodes give a string here.
    ''' </summary>
    Private Shared Function isNullStr(ByVal node As Xml.XmlNode) As String
        If node Is Nothing Then
            Return ""
        Else
            Return node.Value
        End If
    End Function


End Class
End Namespace
