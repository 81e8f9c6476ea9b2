' Builds XML text fragments for a device's administrative settings and returns each one as a
' string. The fragments cover panel keys and softkeys, OpenAPI application lists and groups, group
' affiliations, panel top-menu entries, power settings and one user's authentication settings.
' Each shared function is self-contained and shares no state with the others, so callers can call
' them in any order and join the results. Most of them wrap ToSafeHtml output in hand-written tags
' on a StringBuilder. The user-setting function instead clears fields on a copy of its input,
' serializes it through CXmlSerializeUtility, and then patches the XML text. Every function takes
' MessageNamespace, but only the user-setting function passes it on, to the serializer.
Imports DRADEVIO.BT.PSA.V4.DataObjectV74
Imports Device = DRADEVIO.BT.PSA.V4.DataObjectV74.Device
Imports DRADEVIO.BT.PSA.V4.DataObjectV74.Device.AdminSetting.Permanent

Namespace Utility
''' ----------------------------------------------------------------------------
''' Project	 : PSA_V4
''' Class	 : Utility.CMessageUtility
''' 
''' ----------------------------------------------------------------------------
''' <summary>
'''  メッセージUtility
''' </summary>
Partial Public Class CMessageUtility

    ''' <summary>
    ''' Writes a Panel element with an ApplicationKey block and a SoftKeySetting block. PanelSize
    ''' and DeviceType only decide whether a softkey list is written and how many entries it has.
    ''' </summary>
    Public Shared Function GetPermanentSettingPanelMessage(PanelPermanentSetting As Device.AdminSetting.Permanent.CPanel, MessageNamespace As String, PanelSize As Double, DeviceType As CDevice) As String
        ' Despite its name, StartI holds the last softkey index, because the loop below runs from
        ' 0 to StartI inclusive.
        Dim StartI As Integer = 0
        Dim SettingMessage As New System.Text.StringBuilder()
        SettingMessage.Append("<Panel>")

        ''■  Panel setting - ApplicationKey
        SettingMessage.Append("<ApplicationKey>")
        SettingMessage.Append(String.Format("<Key1>{0}</Key1>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key1)))

        ' An ApplicationId element follows a Key only when that key is exactly
        ' "OpenapiAppliAndIws". For any other key value the Key element is written on its own, and
        ' the same rule repeats for keys 2 to 4.
        If PanelPermanentSetting.ApplicationKey.Key1 = "OpenapiAppliAndIws" Then
            SettingMessage.Append(String.Format("<ApplicationId1>{0}</ApplicationId1>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId1)))
        End If

        SettingMessage.Append(String.Format("<Key2>{0}</Key2>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key2)))
        If PanelPermanentSetting.ApplicationKey.Key2 = "OpenapiAppliAndIws" Then
            SettingMessage.Append(String.Format("<ApplicationId2>{0}</ApplicationId2>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId2)))
        End If

        SettingMessage.Append(String.Format("<Key3>{0}</Key3>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key3)))
        If PanelPermanentSetting.ApplicationKey.Key3 = "OpenapiAppliAndIws" Then
            SettingMessage.Append(String.Format("<ApplicationId3>{0}</ApplicationId3>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId3)))
        End If

        SettingMessage.Append(String.Format("<Key4>{0}</Key4>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.Key4)))
        If PanelPermanentSetting.ApplicationKey.Key4 = "OpenapiAppliAndIws" Then
            SettingMessage.Append(String.Format("<ApplicationId4>{0}</ApplicationId4>", ToSafeHtml(PanelPermanentSetting.ApplicationKey.ApplicationId4)))
        End If
        SettingMessage.Append("</ApplicationKey>")

        ''■  Panel setting - SoftKeySetting
        SettingMessage.Append("<SoftKeySetting>")

        SettingMessage.Append(String.Format("<SlideMenu>{0}</SlideMenu>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.SlideMenu)))
        SettingMessage.Append(String.Format("<Tenkey>{0}</Tenkey>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.Tenkey)))
        SettingMessage.Append(String.Format("<ZoomDisplay>{0}</ZoomDisplay>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.ZoomDisplay)))

        'slideMenuTheme
        SettingMessage.Append(String.Format("<SlideMenuTheme>{0}</SlideMenuTheme>", ToSafeHtml(PanelPermanentSetting.SoftKeySetting.SlideMenuTheme)))

        'Sparrow.1.2
        If DeviceType.IsSparrow_1_2_SFP_Device = False Then

            ' Reached only when IsSparrow_1_2_SFP_Device is False. For those devices
            ' SoftKeySetting closes right after SlideMenuTheme and has no SoftkeyList.
            SettingMessage.Append("<SoftkeyList>")


            ' This is an exact Double comparison. A 10.1 panel gives StartI 5, so six softkeys are
            ' written (ArraySize 6). Any other size, for example 7 or 10.0, gives StartI 4, so
            ' five softkeys are written.
            If PanelSize.Equals(10.1) Then
                StartI = 5
            Else
                StartI = 4
            End If
            ' ArraySize is StartI + 1 because the loop bound is inclusive, so the count always
            ' matches the number of Softkey elements written.
            SettingMessage.Append(String.Format("<ArraySize>{0}</ArraySize>", StartI + 1))


            For i As Integer = 0 To StartI
                Dim Item As Device.AdminSetting.Permanent.Parameter.CSoftKey
                ' Only entries 0 to StartI of SoftkeyList are read. Any entries beyond that are
                ' left out of the message.
                Item = PanelPermanentSetting.SoftKeySetting.SoftkeyList(i)
                SettingMessage.Append("<Softkey>")
                SettingMessage.Append(String.Format("<Key>{0}</Key>", ToSafeHtml(Item.Key)))
                If Item.Key = "OpenapiAppliAndIws" Then
                    SettingMessage.Append(String.Format("<ApplicationId>{0}</ApplicationId>", ToSafeHtml(Item.ApplicationId)))
                End If
                ' Index is taken from the stored item, not from the loop counter i, so the two can
                ' differ.
                SettingMessage.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(Item.Index)))
                SettingMessage.Append("</Softkey>")
            Next
            SettingMessage.Append("</SoftkeyList>")

        End If


        SettingMessage.Append("</SoftKeySetting>")

        SettingMessage.Append("</Panel>")

        Return SettingMessage.ToString
    End Function

    ''' <summary>
    ''' Writes one AppListName per application, in enumeration order. Unlike the group functions, no
    ''' ArraySize element is written, so an empty list yields just the opening and closing
    ''' OpenapiAppList tags.
    ''' </summary>
    Public Shared Function GetOpenapiAppList(OpenapiAppList As COpenapiAppList, MessageNamespace As String) As String
        Dim SettingMessage As New System.Text.StringBuilder()
        SettingMessage.Append("<OpenapiAppList>")

        For Each OpenapiApp As Device.AdminSetting.Permanent.Parameter.COpenapiApp In OpenapiAppList
            SettingMessage.Append(String.Format("<AppListName>{0}</AppListName>", ToSafeHtml(OpenapiApp.AppListName)))
        Next

        SettingMessage.Append("</OpenapiAppList>")

        Return SettingMessage.ToString
    End Function

    Public Shared Function GetOpenapiAppGroup(OpenapiAppGroupList As COpenapiAppGroupList, MessageNamespace As String) As String
        Dim SettingMessage As New System.Text.StringBuilder()
        SettingMessage.Append("<OpenapiAppGroupList>")
        ' The count is written before the loop, and each group yields exactly one OpenapiAppGroup
        ' element, so ArraySize equals the number of elements that follow. An empty list gives
        ' ArraySize 0.
        SettingMessage.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(OpenapiAppGroupList.Count.ToString)))
        For Each OpenapiAppGroup As Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup In OpenapiAppGroupList
            SettingMessage.Append("<OpenapiAppGroup>")
            SettingMessage.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(OpenapiAppGroup.Index)))
            ' AutoAllocate is always written as "Off", whatever the group object holds.
            SettingMessage.Append(String.Format("<AutoAllocate>{0}</AutoAllocate>", ToSafeHtml("Off")))
            SettingMessage.Append(String.Format("<IconRegistration>{0}</IconRegistration>", ToSafeHtml(OpenapiAppGroup.IconRegistration)))
            SettingMessage.Append(String.Format("<Enable>{0}</Enable>", ToSafeHtml(OpenapiAppGroup.Enable)))
            SettingMessage.Append(String.Format("<GroupName>{0}</GroupName>", ToSafeHtml(OpenapiAppGroup.GroupName)))
            SettingMessage.Append("</OpenapiAppGroup>")
        Next

        SettingMessage.Append("</OpenapiAppGroupList>")

        Return SettingMessage.ToString
    End Function

    ''' <summary>
    ''' Writes ArraySize as the list's Count, then one GroupAffiliationApp element per entry pairing
    ''' AppId with AppGroupIndex. An empty list gives ArraySize 0 and no entries.
    ''' </summary>
    Public Shared Function GetGroupAffiliationAppList(GroupAffiliationAppList As Device.AdminSetting.Permanent.CGroupAffiliationAppList, MessageNamespace As String) As String
        Dim SettingMessage As New System.Text.StringBuilder()
        SettingMessage.Append("<GroupAffiliationAppList>")
        SettingMessage.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(GroupAffiliationAppList.Count.ToString)))
        For Each GroupAffiliationApp As Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp In GroupAffiliationAppList
            SettingMessage.Append("<GroupAffiliationApp>")
            SettingMessage.Append(String.Format("<AppId>{0}</AppId>", ToSafeHtml(GroupAffiliationApp.AppId)))
            SettingMessage.Append(String.Format("<AppGroupIndex>{0}</AppGroupIndex>", ToSafeHtml(GroupAffiliationApp.AppGroupIndex)))
            SettingMessage.Append("</GroupAffiliationApp>")
        Next

        SettingMessage.Append("</GroupAffiliationAppList>")

        Return SettingMessage.ToString
    End Function

    ''' <summary>
    ''' The outer element is PanelTopMenu and each entry is written as PanelTopMenuList. Index and
    ''' SelectFunction are always written, while every other field is written only when it is
    ''' non-empty.
    ''' </summary>
    Public Shared Function GetPermanentSettingPanelTopMenuList(PanelTopMenuList As Device.AdminSetting.Permanent.CPanelTopMenuList, MessageNamespace As String) As String
        Dim SettingMessage As New System.Text.StringBuilder()
        SettingMessage.Append("<PanelTopMenu>")
        SettingMessage.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(PanelTopMenuList.Count.ToString)))
        For Each Item As Device.AdminSetting.Permanent.Parameter.CPanelTopMenu In PanelTopMenuList

            SettingMessage.Append("<PanelTopMenuList>")
            SettingMessage.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(Item.Index)))
            SettingMessage.Append(String.Format("<SelectFunction>{0}</SelectFunction>", ToSafeHtml(Item.SelectFunction)))

            ' Length is read directly on each optional string, so these properties must be empty
            ' strings rather than Nothing when unused. An empty string means the element is left
            ' out.
            If Item.Application.Length > 0 Then
                SettingMessage.Append(String.Format("<Application>{0}</Application>", ToSafeHtml(Item.Application)))
            End If
            If Item.CopySetting.Length > 0 Then
                SettingMessage.Append(String.Format("<Copy>{0}</Copy>", ToSafeHtml(Item.CopySetting)))
            End If
            If Item.ScanFax.Length > 0 Then
                SettingMessage.Append(String.Format("<ScanFax>{0}</ScanFax>", ToSafeHtml(Item.ScanFax)))
            End If
            If Item.SystemBox.Length > 0 Then
                SettingMessage.Append(String.Format("<SystemBox>{0}</SystemBox>", ToSafeHtml(Item.SystemBox)))
            End If

            'Ver1.4から対応
            If Item.CopyProgramId.Length > 0 Then
                SettingMessage.Append(String.Format("<CopyProgramId>{0}</CopyProgramId>", ToSafeHtml(Item.CopyProgramId)))
            End If
            If Item.CopyProgramIconId.Length > 0 Then
                SettingMessage.Append(String.Format("<CopyProgramIconId>{0}</CopyProgramIconId>", ToSafeHtml(Item.CopyProgramIconId)))
            End If
            If Item.ScanFaxProgramId.Length > 0 Then
                SettingMessage.Append(String.Format("<ScanFaxProgramId>{0}</ScanFaxProgramId>", ToSafeHtml(Item.ScanFaxProgramId)))
            End If
            If Item.ScanFaxProgramIconId.Length > 0 Then
                SettingMessage.Append(String.Format("<ScanFaxProgramIconId>{0}</ScanFaxProgramIconId>", ToSafeHtml(Item.ScanFaxProgramIconId)))
            End If

            If Item.OpenapiAppliName.Length > 0 Then
                SettingMessage.Append(String.Format("<OpenapiAppliName>{0}</OpenapiAppliName>", ToSafeHtml(Item.OpenapiAppliName)))
            End If

            If Item.OpenapiAppliListIconId.Length > 0 Then
                SettingMessage.Append(String.Format("<OpenapiAppliListIconId>{0}</OpenapiAppliListIconId>", ToSafeHtml(Item.OpenapiAppliListIconId)))
            End If
            If Item.OpenapiAppGroupId.Length > 0 Then
                SettingMessage.Append(String.Format("<OpenapiAppGroupId>{0}</OpenapiAppGroupId>", ToSafeHtml(Item.OpenapiAppGroupId)))
            End If


            SettingMessage.Append("</PanelTopMenuList>")

        Next
        SettingMessage.Append("</PanelTopMenu>")
        Return SettingMessage.ToString
    End Function

    ''' <summary>
    '''  Power設定のMessage生成
    ''' </summary>
    Public Shared Function GetPermanentSettingPowerMessage(Power As Device.AdminSetting.Permanent.CPower, ByVal MessageNamespace As String, Device As CDevice) As String
        ' LowPower is always written. The rest depends on the manual staple priority flag and, for
        ' the staple block itself, on the device type and its support flag.
        Dim SettingMessage As New System.Text.StringBuilder()

        ''■ Power
        SettingMessage.Append("<Power>")
        SettingMessage.Append(String.Format("<LowPower><Value>{0}</Value></LowPower>", Power.LowPower.Value))

        ' When manual staple priority is on, SleepMode and DeepSleep are left out entirely.
        ' SavePowerKey is then forced to "LowPower" instead of Power.SavePowerKey.
        If Power.ManualStapleSetting.IsManualStaplePriority = False Then
            SettingMessage.Append("<SleepMode>")
            ' SleepMode Enable is lower-cased, for example "True" becomes "true". AutoPowerOff
            ' Enable further down is written as stored.
            SettingMessage.Append(String.Format("<Enable>{0}</Enable>", Power.SleepMode.Enable.ToLower))
            SettingMessage.Append(String.Format("<Value>{0}</Value>", Power.SleepMode.Value))
            SettingMessage.Append("</SleepMode>")

            SettingMessage.Append("<DeepSleep>")
            SettingMessage.Append(String.Format("<ExtendedEnable>{0}</ExtendedEnable>", Power.DeepSleep.ExtendedEnable))
            SettingMessage.Append("</DeepSleep>")

            SettingMessage.Append(String.Format("<SavePowerKey>{0}</SavePowerKey>", Power.SavePowerKey))
        Else
            SettingMessage.Append(String.Format("<SavePowerKey>{0}</SavePowerKey>", "LowPower"))
        End If

        SettingMessage.Append(String.Format("<FaxPowerSave>{0}</FaxPowerSave>", Power.FaxPowerSave))

        SettingMessage.Append("<AutoPowerOff>")
        SettingMessage.Append(String.Format("<Enable>{0}</Enable>", Power.AutoPowerOff.Enable))
        SettingMessage.Append("<Time>")
        ' The auto power-off time is sent as two separate elements, the hour and the minute of
        ' Time.
        SettingMessage.Append(String.Format("<Hour>{0}</Hour>", Power.AutoPowerOff.Time.Hour))
        SettingMessage.Append(String.Format("<Minute>{0}</Minute>", Power.AutoPowerOff.Time.Minute))
        SettingMessage.Append("</Time>")
        SettingMessage.Append("</AutoPowerOff>")

        SettingMessage.Append(String.Format("<FaxScanPowerSave>{0}</FaxScanPowerSave>", Power.FaxScanPowerSave))
        'SC3240000 No:00-003-25 start 
        If Not String.IsNullOrEmpty(Power.ElectrostaticSensor) Then
            ' ElectrostaticSensor is omitted when it is Nothing or empty.
            SettingMessage.Append(String.Format("<ElectrostaticSensor>{0}</ElectrostaticSensor>", Power.ElectrostaticSensor))
        End If
        'SC3240000 No:00-003-25 end 

        If (Device.IsEagleDevice And (Device.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsManualStapleFunction = True)) Then
            ' Written only for an Eagle device that reports the manual staple function. The
            ' condition uses And rather than AndAlso, so the DeviceDataB02 property chain is
            ' evaluated even when IsEagleDevice is False.
            SettingMessage.Append("<ManualStapleSetting>")
            SettingMessage.Append(String.Format("<ManualStaplePriority>{0}</ManualStaplePriority>", Power.ManualStapleSetting.ManualStaplePriority))
            SettingMessage.Append(String.Format("<StapleStartTime>{0}</StapleStartTime>", Power.ManualStapleSetting.StapleStartTime))
            SettingMessage.Append("</ManualStapleSetting>")
        End If

        SettingMessage.Append("</Power>")

        Return SettingMessage.ToString
    End Function

    ''' <summary>
    '''  ユーザー情報Messageを生成
    ''' </summary>
    ''' <param name="AuthUserSetting">ユーザー情報</param>
    Public Shared Function GetAuthUserSettingMessage(AuthUserSetting As Device.UserAuth.Parameter.CAuthUserSetting _
, ByVal MessageNamespace As String _
, ByVal HasTrack As Boolean _
, ByVal IsDelPassword As Boolean) As String

        ' All the clearing below is applied to the object returned by Copy(), not to the
        ' AuthUserSetting argument.
        Dim tmpAuthUserSetting As Device.UserAuth.Parameter.CAuthUserSetting = AuthUserSetting.Copy()

        ' Any exception while preparing or serializing makes the function return an empty string
        ' instead of throwing, so callers must treat "" as failure.
        Try
            'Public users do not use the "Ignore password when overwriting information registered for other users" option, because registering the user on the device may fail otherwise.
            'SC3240000 No:00-001-36 Start 
            If tmpAuthUserSetting.UserType.Equals("Public") Then
                ' Public users also lose TrackID and TrackName. If UserType is Nothing, the Equals
                ' call above throws, and the Catch turns that into an empty result.
                tmpAuthUserSetting.OverWritePassword = "false"
                tmpAuthUserSetting.TrackID = Nothing
                tmpAuthUserSetting.TrackName = Nothing
            Else
                ' In the non-Public branch TrackID ends as Nothing whatever its value, while
                ' TrackName is kept.
                If tmpAuthUserSetting.TrackID = "" Then
                    tmpAuthUserSetting.TrackID = Nothing
                End If
                tmpAuthUserSetting.TrackID = Nothing
            End If
            'SC3240000 No:00-001-36 end 

            'Track非対応は、TrackID, TrackNameをnull
            If Not HasTrack Then
                ' This applies regardless of user type, so a device without Track support never
                ' receives either track field.
                tmpAuthUserSetting.TrackID = Nothing
                tmpAuthUserSetting.TrackName = Nothing
            End If

            '◆SC3220 パスワード非表示時の設定
            'Password非表示時、情報を送らない
            If tmpAuthUserSetting.Password = "" Then
                ' A blank password is dropped only when IsDelPassword is True. A blank password
                ' with IsDelPassword False is kept as an empty string, and a non-empty password is
                ' always kept. VB's = treats Nothing as "", so a Nothing password also enters this
                ' branch.
                If IsDelPassword Then
                    tmpAuthUserSetting.Password = Nothing
                End If
            End If

            ' Each of the four limits keeps its Limit value only while IsLimitOn is True.
            ' Otherwise the number is cleared so that only enabled limits carry a value.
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

            '◆SC3220 Public時無効パラメータの削除
            If "Public".Equals(tmpAuthUserSetting.UserType) Then
                ' Public users lose IconID and AuthNo. Every other user type keeps them but loses
                ' FunctionLimit.EnablePrintColorJobLimit instead.
                tmpAuthUserSetting.IconID = Nothing
                tmpAuthUserSetting.AuthNo = Nothing
            Else
                'DeviceSetting個別対応
                tmpAuthUserSetting.FunctionLimit.EnablePrintColorJobLimit = Nothing
            End If

            ' An IconID that is still present but empty is treated the same as an absent one and
            ' cleared.
            If Not tmpAuthUserSetting.IconID Is Nothing Then
                If tmpAuthUserSetting.IconID.Length = 0 Then
                    tmpAuthUserSetting.IconID = Nothing
                End If
            End If

            If Not tmpAuthUserSetting.CardAuthData Is Nothing Then
                ' After these two checks, CardAuthData and BiometricAuthData are Nothing in every
                ' case, so neither kind of authentication data reaches the serializer.
                tmpAuthUserSetting.CardAuthData = Nothing
            End If
            '◆SC3230 Authentication method option setting
            If Not tmpAuthUserSetting.BiometricAuthData Is Nothing Then
                tmpAuthUserSetting.BiometricAuthData = Nothing
            End If

            ' This is the only place MessageNamespace is used among these functions.
            Dim xmlAuthUserSetting As String = CXmlSerializeUtility.GetSerializedXml(
                 tmpAuthUserSetting, GetType(Device.UserAuth.Parameter.CAuthUserSetting), MessageNamespace)

            'ReferLicenceGroup の件数を追加する
            Dim intPos As Integer = xmlAuthUserSetting.IndexOf("<ReferLicenceGroup>")
            ' Only the first ReferLicenceGroup tag is handled. A value of -1 means it was not
            ' found, and position 0 is also skipped. For example, with two groups,
            ' "<ReferLicenceGroup>" becomes "<ArraySize>2</ArraySize><ReferLicenceGroup>".
            If intPos > 0 Then
                xmlAuthUserSetting = xmlAuthUserSetting.Insert(
                 intPos, String.Format("<ArraySize>{0}</ArraySize>", tmpAuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count))
            End If

            'ACC確定ファイルの仕様に合わせて、Monotoneに対する暫定シーケンス
            xmlAuthUserSetting = xmlAuthUserSetting.Replace("<TrackName />", "<TrackName></TrackName>")

            ' The returned XML is the serializer output with ArraySize inserted and the exact text
            ' "<TrackName />" expanded into separate start and end tags. Other self-closing forms
            ' are left as they are.
            Return xmlAuthUserSetting

        Catch ex As Exception
            ' Any failure in the steps above yields an empty string.
            Return ""
        End Try

    End Function


End Class

End Namespace
