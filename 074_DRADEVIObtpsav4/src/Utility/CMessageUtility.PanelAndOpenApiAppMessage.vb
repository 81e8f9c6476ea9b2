' Builds XML message fragments from device setting objects and reads values back out of XML
' replies from the device. The panel, application list, menu and power builders write tags by hand
' into a StringBuilder. They emit list sizes as ArraySize elements ahead of the items. The user,
' device-auth and track builders work on a copy of their input: they set members to Nothing,
' serialize the copy through CXmlSerializeUtility, then patch the resulting string. The two
' readers load the XML into an XmlDocument and pick one node by XPath, returning an empty string
' or Nothing when the node cannot be used.
Imports System.Xml
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter


Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Connector
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Management

Namespace Utility
Partial Public Class CMessageUtility

    '[インストール、起動、終了]メッセージ作成用関数
    Public Shared Function GetPermanentSettingSystemMessage(ByVal SystemPermanentSetting As CSystemPermanentSetting, ByVal MessageNamespace As String) As String

        'デバイス情報メッセージ作成
        Dim All As New System.Text.StringBuilder
        ' Produces a bare fragment, with no declaration and no namespace: System, then
        ' DeviceNameAddrSetting holding Name and Address. DeviceNameAddrSetting is dereferenced
        ' outside any Try, so if it is Nothing the exception reaches the caller.
        All.Append("<System>")
        All.Append("<DeviceNameAddrSetting>")
        All.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Name)))
        All.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(SystemPermanentSetting.DeviceNameAddrSetting.Address)))
        All.Append("</DeviceNameAddrSetting>")
        All.Append("</System>")

        Return All.ToString
    End Function

    '[インストール、起動、終了]メッセージ作成用関数
    Public Shared Function GetPermanentSettingPanelMessage(ByVal PanelPermanentSetting As CPanel, ByVal MessageNamespace As String) As String

        'デバイス情報メッセージ作成
        Dim All As New System.Text.StringBuilder
        All.Append("<Panel>")
        All.Append("<ApplicationKey>")
        All.Append(String.Format("<Key1>{0}</Key1>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key1)))
        ' An ApplicationId element is written only right after a key whose value equals
        ' "OpenapiAppliAndIws". For example, Key1 set to that value and Key2 set to anything else
        ' gives Key1, ApplicationId1, Key2, then Key3. Each key is checked on its own, so zero to
        ' three ids can appear.
        If PanelPermanentSetting.ApplicationKey.Key1 = "OpenapiAppliAndIws" Then
            All.Append(String.Format("<ApplicationId1>{0}</ApplicationId1>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId1)))
        End If
        All.Append(String.Format("<Key2>{0}</Key2>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key2)))
        If PanelPermanentSetting.ApplicationKey.Key2 = "OpenapiAppliAndIws" Then
            All.Append(String.Format("<ApplicationId2>{0}</ApplicationId2>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId2)))
        End If
        All.Append(String.Format("<Key3>{0}</Key3>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key3)))
        If PanelPermanentSetting.ApplicationKey.Key3 = "OpenapiAppliAndIws" Then
            All.Append(String.Format("<ApplicationId3>{0}</ApplicationId3>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId3)))
        End If
        All.Append("</ApplicationKey>")
        All.Append("</Panel>")

        Return All.ToString
    End Function

    '[インストール、起動、終了]メッセージ作成用関数
    Public Shared Function GetOpenapiAppList(ByVal OpenapiAppList As COpenapiAppList, ByVal MessageNamespace As String) As String
        Dim All As New System.Text.StringBuilder
        ' One AppListName per application, in enumeration order, with no ArraySize element. An
        ' empty list yields only the opening and closing OpenapiAppList tags.
        All.Append("<OpenapiAppList>")

        'OpenapiAppList
        For Each iApp As COpenapiApp In OpenapiAppList
            All.Append(String.Format("<AppListName>{0}</AppListName>", ToSafeHtml(iApp.AppListName)))
        Next
        All.Append("</OpenapiAppList>")

        Return All.ToString
    End Function

    '[インストール、起動、終了]メッセージ作成用関数
    Public Shared Function GetOpenapiAppGroup(ByVal OpenapiAppGroupList As COpenapiAppGroupList, ByVal MessageNamespace As String) As String
        Dim All As New System.Text.StringBuilder
        All.Append("<OpenapiAppGroupList>")

        '配列数
        All.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(OpenapiAppGroupList.Count.ToString)))

        'OpenapiAppListGroup
        For Each iGroup As COpenapiAppGroup In OpenapiAppGroupList
            All.Append("<OpenapiAppGroup>")
            All.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(iGroup.Index)))
            '自動割り当ては常に"Off"固定、Ver4.0.5の時と同じにする
            All.Append(String.Format("<AutoAllocate>{0}</AutoAllocate>", ToSafeHtml("Off")))
            All.Append(String.Format("<IconRegistration>{0}</IconRegistration>", ToSafeHtml(iGroup.IconRegistration)))
            All.Append(String.Format("<Enable>{0}</Enable>", ToSafeHtml(iGroup.Enable)))
            All.Append(String.Format("<GroupName>{0}</GroupName>", ToSafeHtml(iGroup.GroupName)))
            All.Append("</OpenapiAppGroup>")
        Next
        All.Append("</OpenapiAppGroupList>")

        Return All.ToString
    End Function

    '[インストール、起動、終了]メッセージ作成用関数
    Public Shared Function GetGroupAffiliationAppList(ByVal GroupAffiliationAppList As CGroupAffiliationAppList, ByVal MessageNamespace As String) As String
        Dim All As New System.Text.StringBuilder
        All.Append("<GroupAffiliationAppList>")

        '配列数
        All.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(GroupAffiliationAppList.Count.ToString)))

        'OpenapiAppGroupAffiliationApp
        For Each iGroup As Parameter.CGroupAffiliationApp In GroupAffiliationAppList
            All.Append("<GroupAffiliationApp>")
            All.Append(String.Format("<AppId>{0}</AppId>", ToSafeHtml(iGroup.AppId)))
            All.Append(String.Format("<AppGroupIndex>{0}</AppGroupIndex>", ToSafeHtml(iGroup.AppGroupIndex)))
            All.Append("</GroupAffiliationApp>")
        Next
        All.Append("</GroupAffiliationAppList>")

        Return All.ToString
    End Function

    '[インストール、起動、終了]メッセージ作成用関数
    Public Shared Function GetPermanentSettingPanelTopMenuList(ByVal PanelTopMenuList As CPanelTopMenuList, ByVal MessageNamespace As String) As String
        Dim All As New System.Text.StringBuilder
        All.Append("<PanelTopMenu>")

        '配列数
        All.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(PanelTopMenuList.Count.ToString)))

        'PanelTopMenuList
        For Each PanelTopMenu As CPanelTopMenu In PanelTopMenuList
            All.Append("<PanelTopMenuList>")
            All.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(PanelTopMenu.Index)))
            All.Append(String.Format("<SelectFunction>{0}</SelectFunction>", ToSafeHtml(PanelTopMenu.SelectFunction)))
            ' Index and SelectFunction are always written. Each later member is written only when
            ' its Length is above zero, so an empty string leaves the element out. A member that
            ' is Nothing would throw on Length, because there is no Try here.
            If PanelTopMenu.Application.Length > 0 Then
                All.Append(String.Format("<Application>{0}</Application>", ToSafeHtml(PanelTopMenu.Application)))
            End If
            If PanelTopMenu.CopySetting.Length > 0 Then
                ' The element name Copy differs from the property name CopySetting, so the two
                ' must be kept in step by hand if either changes.
                All.Append(String.Format("<Copy>{0}</Copy>", ToSafeHtml(PanelTopMenu.CopySetting)))
            End If
            If PanelTopMenu.ScanFax.Length > 0 Then
                All.Append(String.Format("<ScanFax>{0}</ScanFax>", ToSafeHtml(PanelTopMenu.ScanFax)))
            End If
            If PanelTopMenu.SystemBox.Length > 0 Then
                All.Append(String.Format("<SystemBox>{0}</SystemBox>", ToSafeHtml(PanelTopMenu.SystemBox)))
            End If
            If PanelTopMenu.CopyProgramId.Length > 0 Then
                All.Append(String.Format("<CopyProgramId>{0}</CopyProgramId>", ToSafeHtml(PanelTopMenu.CopyProgramId)))
            End If
            If PanelTopMenu.CopyProgramIconId.Length > 0 Then
                All.Append(String.Format("<CopyProgramIconId>{0}</CopyProgramIconId>", ToSafeHtml(PanelTopMenu.CopyProgramIconId)))
            End If
            If PanelTopMenu.ScanFaxProgramId.Length > 0 Then
                All.Append(String.Format("<ScanFaxProgramId>{0}</ScanFaxProgramId>", ToSafeHtml(PanelTopMenu.ScanFaxProgramId)))
            End If
            If PanelTopMenu.ScanFaxProgramIconId.Length > 0 Then
                All.Append(String.Format("<ScanFaxProgramIconId>{0}</ScanFaxProgramIconId>", ToSafeHtml(PanelTopMenu.ScanFaxProgramIconId)))
            End If
            If PanelTopMenu.OpenapiAppliName.Length > 0 Then
                All.Append(String.Format("<OpenapiAppliName>{0}</OpenapiAppliName>", ToSafeHtml(PanelTopMenu.OpenapiAppliName)))
            End If
            If PanelTopMenu.OpenapiAppliListIconId.Length > 0 Then
                All.Append(String.Format("<OpenapiAppliListIconId>{0}</OpenapiAppliListIconId>", ToSafeHtml(PanelTopMenu.OpenapiAppliListIconId)))
            End If
            If PanelTopMenu.OpenapiAppGroupId.Length > 0 Then
                All.Append(String.Format("<OpenapiAppGroupId>{0}</OpenapiAppGroupId>", ToSafeHtml(PanelTopMenu.OpenapiAppGroupId)))
            End If
            All.Append("</PanelTopMenuList>")
        Next
        All.Append("</PanelTopMenu>")

        Return All.ToString
    End Function

    '省電力設定メッセージ作成
    Public Shared Function GetPermanentSettingPowerMessage(ByVal Power As CPower, ByVal MessageNamespace As String) As String
        Dim All As New System.Text.StringBuilder
        All.Append("<Power>")
        ' Unlike the builders above, the power values are inserted as String.Format renders them,
        ' without going through ToSafeHtml.
        All.Append(String.Format("<LowPower><Value>{0}</Value></LowPower>", Power.LowPower.Value))
        All.Append("<SleepMode>")
        ' Only SleepMode.Enable is lowercased, so "True" becomes "true". The DeepSleep and
        ' AutoPowerOff Enable values are written exactly as the caller supplied them.
        All.Append(String.Format("<Enable>{0}</Enable>", Power.SleepMode.Enable.ToLower()))
        All.Append(String.Format("<Value>{0}</Value>", Power.SleepMode.Value))
        All.Append("</SleepMode>")
        All.Append("<DeepSleep>")
        All.Append(String.Format("<Enable>{0}</Enable>", Power.DeepSleep.Enable))
        All.Append("</DeepSleep>")
        All.Append(String.Format("<SavePowerKey>{0}</SavePowerKey>", Power.SavePowerKey))
        All.Append("<AutoPowerOff>")
        All.Append(String.Format("<Enable>{0}</Enable>", Power.AutoPowerOff.Enable))
        All.Append("<Time>")
        ' Hour and Minute are written with no padding added here. If they are numbers, a value of
        ' 7 is sent as 7, not 07.
        All.Append(String.Format("<Hour>{0}</Hour>", Power.AutoPowerOff.Time.Hour))
        All.Append(String.Format("<Minute>{0}</Minute>", Power.AutoPowerOff.Time.Minute))
        All.Append("</Time>")
        All.Append("</AutoPowerOff>")
        All.Append(String.Format("<FaxScanPowerSave>{0}</FaxScanPowerSave>", Power.FaxScanPowerSave))
        All.Append(String.Format("<ElectrostaticSensor>{0}</ElectrostaticSensor>", Power.ElectrostaticSensor))
        All.Append("</Power>")
        Return All.ToString
    End Function

    '[機能設定登録]用ユーザー属性設定メッセージ作成
    Public Shared Function GetAuthUserSettingMessage(ByVal AuthUserSetting As CAuthUserSetting, ByVal MessageNamespace As String, ByVal HasTrack As Boolean, ByVal IsDelPassword As Boolean) As String
        Dim oXml As String
        Dim oDeviceAuthData As CAuthUserSetting

        ' Every edit below is made on the object returned by Copy, not on AuthUserSetting. The
        ' Copy call sits outside the Try, so an exception from Copy reaches the caller instead of
        ' producing an empty string.
        oDeviceAuthData = AuthUserSetting.Copy()

        Try
            ' UserType.Equals needs a non-null UserType; a null one throws, is caught below, and
            ' the method returns "". Whichever branch runs, TrackID ends as Nothing. TrackName
            ' survives only for a non-Public user when HasTrack is True.
            If oDeviceAuthData.UserType.Equals("Public") Then
                oDeviceAuthData.OverWritePassword = "false"
                oDeviceAuthData.TrackID = Nothing
                oDeviceAuthData.TrackName = Nothing
            Else
                If oDeviceAuthData.TrackID = "" Then
                    oDeviceAuthData.TrackID = Nothing
                End If

                oDeviceAuthData.TrackID = Nothing
            End If

            'Trackがない場合はTrackIDとTrackNameを消す
            If HasTrack = False Then
                'トラックがない場合はデータを初期化
                oDeviceAuthData.TrackID = Nothing
                oDeviceAuthData.TrackName = Nothing
            End If

            'パスワード空白時の消去
            '暗号化なし項目のクリア処理
            If oDeviceAuthData.Password = "" Then
                ' With VB string comparison, a Password that is Nothing also equals "". Password
                ' becomes Nothing only when IsDelPassword is True; otherwise an empty password is
                ' kept as it is.
                If IsDelPassword Then
                    oDeviceAuthData.Password = Nothing
                End If
            End If

            'カウント数制限設定が無効の場合その値を送信しない
            '部門管理箱数制限のカウント数制限設定が無効か？
            If Not oDeviceAuthData.BoxNumberLimit.IsLimitOn Then
                ' The four limit checks are independent of each other. For example, BwPrint with
                ' IsLimitOn False and Limit 500 has its Limit reset, while ColorPrint with
                ' IsLimitOn True keeps its value.
                oDeviceAuthData.BoxNumberLimit.Limit = Nothing
            End If
            'モノクロプリント枚数制限カウント数制限設定が無効か？
            If Not oDeviceAuthData.BwPrint.IsLimitOn Then
                oDeviceAuthData.BwPrint.Limit = Nothing
            End If
            'カラープリント枚数制限カウント数制限設定が無効か？
            If Not oDeviceAuthData.ColorPrint.IsLimitOn Then
                oDeviceAuthData.ColorPrint.Limit = Nothing
            End If
            '合計プリント枚数制限カウント数制限設定が無効か？
            If Not oDeviceAuthData.TotalPrint.IsLimitOn Then
                oDeviceAuthData.TotalPrint.Limit = Nothing
            End If

            'OpenAPI連携のデバイス機能制限に関するデータをBizHub側で追加するため条件判定
            '「Public」の場合アイコンIDと認証番号を除去
            If "Public".Equals(oDeviceAuthData.UserType) Then
                ' Public users lose IconID and AuthNo. All other users keep them but lose
                ' FunctionLimit.EnablePrintColorJobLimit instead.
                oDeviceAuthData.IconID = Nothing
                oDeviceAuthData.AuthNo = Nothing
            Else
                oDeviceAuthData.FunctionLimit.EnablePrintColorJobLimit = Nothing
            End If

            ' The Nothing test must come first, since Length on a null IconID would throw. An
            ' empty IconID is then turned into Nothing, the same state a Public user already has.
            If oDeviceAuthData.IconID IsNot Nothing Then
                If oDeviceAuthData.IconID.Length = 0 Then
                    oDeviceAuthData.IconID = Nothing
                End If
            End If
            ' Card and biometric data always end up as Nothing, whatever the user type, HasTrack
            ' or IsDelPassword.
            If oDeviceAuthData.CardAuthData IsNot Nothing Then
                oDeviceAuthData.CardAuthData = Nothing
            End If

            If oDeviceAuthData.BiometricAuthData IsNot Nothing Then
                oDeviceAuthData.BiometricAuthData = Nothing
            End If

            ' The copy is serialized only after all the edits above, so every member set to
            ' Nothing is in its final state when the serializer sees it.
            oXml = CXmlSerializeUtility.GetSerializedXml(oDeviceAuthData, GetType(CAuthUserSetting), MessageNamespace)
            '対象：ReferLicenceGroupの要素
            'ArraySizeについて　直接DataObjectに書き込めないため、Utilityでのみ、特殊処理を行っている
            Dim intPos As Integer = oXml.IndexOf("<ReferLicenceGroup>")
            If intPos > 0 Then
                oXml = oXml.Insert(intPos, String.Format("<ArraySize>{0}</ArraySize>", oDeviceAuthData.ReferLicence.ReferGroupSetting.ReferGroupList.Count))
            End If

            'ユーザー属性設定項目の追加・更新時に<TrackName />となっているものを<TrackName></TrackName>と修正
            oXml = oXml.Replace("<TrackName />", "<TrackName></TrackName>")

            Return oXml
        Catch ex As Exception
            ' Any failure inside the Try, whether from the edits, serialization or the string
            ' patches, is reported only as an empty string. Callers must treat "" as failure.
            Return ""
        Finally

        End Try

    End Function

    '端末専用認証設定(機能設定登録)メッセージ
    Public Shared Function GetAuthDeviceSettingMessage(ByVal AuthDeviceSetting As CAuthDeviceSetting, ByVal MessageNamespace As String) As String
        Dim oXml As String
        Dim oDeviceAuthData As CAuthDeviceSetting
        Dim writer As New IO.StringWriter()

        ' As with the user setting, edits are made on the result of Copy, and an exception from
        ' Copy itself is not caught here.
        oDeviceAuthData = AuthDeviceSetting.Copy()

        Try
            ' Select Case runs only the first Case whose value matches. In effect: None drops
            ' CardAuthSetting; Biometric and Hid drop BiometricAuthSetting; ExtraCardType drops
            ' both; Multiple drops BiometricAuthSetting and also
            ' CardAuthSetting.CardAuthAttributeSetting; Felica drops only BiometricAuthSetting.
            Select Case oDeviceAuthData.AuthDataType
                Case CAuthDeviceSetting.AuthDataTypeEnum.None
                    'CardAuthSettingはすべての項目が必要無いため削除
                    oDeviceAuthData.CardAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    'BioMetricAuthSettingはすべての項目が必要無いため削除
                    oDeviceAuthData.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    'BioMetricAuthSettingはすべての項目が必要無いため削除
                    oDeviceAuthData.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    'BioMetricAuthSettingはすべての項目が必要無いため削除
                    oDeviceAuthData.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    'BioMetricAuthSettingはすべての項目が必要無いため削除
                    oDeviceAuthData.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                    'BioMetricAuthSettingはすべての項目が必要無いため削除
                    oDeviceAuthData.BiometricAuthSetting = Nothing
                    oDeviceAuthData.CardAuthSetting = Nothing
                ' This branch reaches into CardAuthSetting, so a Multiple setting whose
                ' CardAuthSetting is Nothing throws, and the method returns "".
                Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple, CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    'BioMetricAuthSettingはすべての項目が必要無いため削除
                    oDeviceAuthData.BiometricAuthSetting = Nothing
                    'CardAuthAttributeSettingはすべての項目が必要無いため削除
                    oDeviceAuthData.CardAuthSetting.CardAuthAttributeSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                    'BioMetricAuthSettingはすべての項目が必要無いため削除
                    oDeviceAuthData.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    'BioMetricAuthSettingはすべての項目が必要無いため削除
                    oDeviceAuthData.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    'BioMetricAuthSettingはすべての項目が必要無いため削除
                    oDeviceAuthData.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                    'BioMetricAuthSettingはすべての項目が必要無いため削除
                    oDeviceAuthData.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    'BioMetricAuthSettingはすべての項目が必要無いため削除
                    oDeviceAuthData.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    'BioMetricAuthSettingはすべての項目が必要無いため削除
                    oDeviceAuthData.BiometricAuthSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    'BioMetricAuthSettingはすべての項目が必要無いため削除
                    oDeviceAuthData.BiometricAuthSetting = Nothing
                    'CardAuthAttributeSettingはすべての項目が必要無いため削除
                    '常に存在していること
                    oDeviceAuthData.CardAuthSetting.CardAuthAttributeSetting = Nothing
                Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    'BioMetricAuthSettingはすべての項目が必要無いため削除
                    oDeviceAuthData.BiometricAuthSetting = Nothing
                ' Any other AuthDataType value calls IsExtraCardType on CardAuthSetting, which
                ' therefore must not be Nothing. When that call returns False, nothing is removed.
                Case Else
                    '拡張対応
                    If oDeviceAuthData.CardAuthSetting.IsExtraCardType() Then
                        oDeviceAuthData.BiometricAuthSetting = Nothing
                        'CardAuthAttributeSettingはすべての項目が必要無いため削除
                        '常に存在していること
                        oDeviceAuthData.CardAuthSetting.CardAuthAttributeSetting = Nothing
                    End If

            End Select

            'CardType2は’Default’の状態

            If oDeviceAuthData.AuthDataType <> CAuthDeviceSetting.AuthDataTypeEnum.None AndAlso oDeviceAuthData.CardAuthSetting IsNot Nothing Then
                ' An empty or missing CardType2 is set to Nothing, but only while card settings
                ' are still present. For the None type, CardAuthSetting was already removed above.
                If oDeviceAuthData.CardAuthSetting.CardType2 Is Nothing OrElse oDeviceAuthData.CardAuthSetting.CardType2.Length = 0 Then
                    oDeviceAuthData.CardAuthSetting.CardType2 = Nothing
                End If
            End If


            oXml = CXmlSerializeUtility.GetSerializedXml(oDeviceAuthData, GetType(CAuthDeviceSetting), MessageNamespace)

            'AuthDataTypeがFelicaMifareの場合、DiscriminationCodeListの配列数を出力する
            If oDeviceAuthData.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.Felica Then
                'DiscriminationCodeListを取り出す
                Dim lngCount As Integer = 0
                ' For Felica the count falls back to 0 when any link in the chain is missing.
                ' CardAuthSetting itself is not checked here; if it is Nothing, the exception ends
                ' in "".
                If Not oDeviceAuthData.CardAuthSetting.CardAuthAttributeSetting Is Nothing Then
                    If Not oDeviceAuthData.CardAuthSetting.CardAuthAttributeSetting.Ssfc Is Nothing Then
                        If Not oDeviceAuthData.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList Is Nothing Then
                            lngCount = oDeviceAuthData.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Count
                        End If
                    End If
                End If
                ' Replace acts on every exact "<DiscriminationCodeList>" start tag and makes the
                ' ArraySize its first child. For example, three codes give
                ' "<DiscriminationCodeList><ArraySize>3</ArraySize>". The Integer count is turned
                ' into text by the & operator.
                Dim strArraySize As String = "<DiscriminationCodeList>" & "<ArraySize>" & lngCount & "</ArraySize>"
                oXml = oXml.Replace("<DiscriminationCodeList>", strArraySize)

                'Xmlのタグが、<CDiscriminationCodeinf>で設定されているので、
                'それをクリアする
                oXml = oXml.Replace("<CDiscriminationCodeinf>", "")
                oXml = oXml.Replace("</CDiscriminationCodeinf>", "")


            End If

            Return oXml
        Catch ex As Exception
            ' As with the user setting, any failure in the Try is returned as an empty string.
            Return ""
        Finally
            If writer IsNot Nothing Then
                writer.Close()
            End If
        End Try

    End Function

    'トラック内で使用する機能設定メッセージを作成する
    Public Shared Function GetTrackSettingMessage(ByVal TrackSetting As CTrackSetting, ByVal MessageNamespace As String) As String
        Dim oXml As String
        Dim oDeviceAuthData As CTrackSetting

        ' The track setting is copied outside the Try, so a failure in Copy reaches the caller.
        ' The four limit checks below clear a limit in the same way as for user settings.
        oDeviceAuthData = TrackSetting.Copy()

        Try
            'カウント数制限設定が無効の場合その値を送信しない
            '部門管理箱数制限のカウント数制限設定が無効か？
            If Not oDeviceAuthData.BoxNumberLimit.IsLimitOn Then
                oDeviceAuthData.BoxNumberLimit.Limit = Nothing
            End If
            'モノクロプリント枚数制限カウント数制限設定が無効か？
            If Not oDeviceAuthData.BwPrint.IsLimitOn Then
                oDeviceAuthData.BwPrint.Limit = Nothing
            End If
            'カラープリント枚数制限カウント数制限設定が無効か？
            If Not oDeviceAuthData.ColorPrint.IsLimitOn Then
                oDeviceAuthData.ColorPrint.Limit = Nothing
            End If
            '合計プリント枚数制限カウント数制限設定が無効か？
            If Not oDeviceAuthData.TotalPrint.IsLimitOn Then
                oDeviceAuthData.TotalPrint.Limit = Nothing
            End If

            'デフォルト値で設定する場合、新規ノードへのコピーを行う
            With oDeviceAuthData.FunctionLimit
                ' Each primary FunctionLimit flag is overwritten by its matching "2" value, so
                ' both carry the same value when serialized. For example, EnableScan2 "Off" makes
                ' EnableScan "Off" whatever it held before. Only these five flags are copied.
                .EnablePrint = .EnablePrint2
                .EnablePrintSend = .EnablePrintSend2

                '制限状態（デフォルト有効 無効問わず）を送信に変更
                .EnableScan = .EnableScan2
                .EnableCopy = .EnableCopy2
                .EnableFaxSend = .EnableFaxSend2
            End With

            ' The same serializer as for user settings is used, but the output is returned as it
            ' is, with no ArraySize insertion or tag replacement.
            oXml = CXmlSerializeUtility.GetSerializedXml(oDeviceAuthData, GetType(CTrackSetting), MessageNamespace)

            Return oXml

        Catch ex As Exception
            Return ""
        Finally

        End Try

    End Function
    ''' <summary>
    ''' Returns the text of the first BoxID element found in xmlMessage, or "" when there is none.
    ''' LoadXml runs outside any Try, so malformed XML throws to the caller.
    ''' </summary>
    Public Shared Function ExtractBoxID(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        'xml解析
        Dim xmlDoc As New XmlDocument
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNsMgr.AddNamespace("m", MessageNamespace)
        Dim xmlNode As XmlNode
        Try
            ' The XPath has no prefix, so it selects the first BoxID element in no namespace,
            ' anywhere in the document. A BoxID element with no text content also yields no node.
            xmlNode = xmlDoc.SelectSingleNode("//BoxID/text()")
        Catch ex As Exception
            xmlNode = Nothing
        End Try
        '取得できない場合は空文字列を返す
        If (xmlNode Is Nothing) Then
            Return ""
        End If
        Return xmlNode.Value
    End Function

    ''' <summary>
    ''' <para>
    ''' パッケージデータ書き込み結果をデバイスレポートから解析する。
    ''' </para>
    ''' </summary>
    ''' <param name="xmlMessage">判定するメッセージ文字列</param>
    ''' <returns>判定結果</returns>
    Public Shared Function SetDevRptSetPackageDataResult(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Message.CDevRptSetPackageDataResult

        'xml解析
        Dim xmlDoc As New XmlDocument
        ' LoadXml sits outside the Try, so malformed XML throws to the caller rather than
        ' returning Nothing.
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNsMgr.AddNamespace("m", MessageNamespace)
        Dim xmlNode As XmlNode
        Try
            ' Here the element must be in MessageNamespace, through the "m" prefix. If it is
            ' missing, xmlNode is Nothing and OuterXml throws, which the Catch turns into a return
            ' value of Nothing.
            xmlNode = xmlDoc.SelectSingleNode("//m:DevRptSetPackageDataResult", xmlNsMgr)
            ' Only the matched element's own XML is deserialized, using the same namespace, so the
            ' rest of the device report is ignored.
            Dim objResult As Message.CDevRptSetPackageDataResult = CXmlSerializeUtility.GetDeserializedObject(xmlNode.OuterXml, GetType(Message.CDevRptSetPackageDataResult), MessageNamespace)
            Return objResult

        Catch ex As Exception
            xmlNode = Nothing
            Return Nothing
        End Try

    End Function


End Class
End Namespace
