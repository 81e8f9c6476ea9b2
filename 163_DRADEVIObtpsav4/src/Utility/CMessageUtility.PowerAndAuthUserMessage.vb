' Builds XML fragments for device setting messages from three kinds of objects: the panel top menu
' list, the power settings and one authenticated user's settings. The first two functions write
' tags by hand into a StringBuilder in a fixed order, so the order of the Append calls is the
' element order of the message. The user function works on a copy of its input. It clears fields
' by setting them to Nothing according to user type, flags and limit switches, serializes the copy
' with CXmlSerializeUtility.GetSerializedXml, and then patches the resulting string. The functions
' share no state, and each result depends only on its arguments.
Imports System.Text

Namespace Utility

    Partial Public Class CMessageUtility

#Region "Public共通"

        ''' <summary>
        ''' PanelTopMenuListの設定値XMLを取得します。
        ''' </summary>
        ''' <param name="PanelTopMenuList">PanelTopMenuListの情報が設定されたオブジェクト</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>XML文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingPanelTopMenuList(ByVal PanelTopMenuList _
         As DataObjectV71.Device.AdminSetting.Permanent.CPanelTopMenuList _
         , ByVal MessageNamespace As String) As String
            Dim strXml As New StringBuilder

            strXml.Append("<PanelTopMenu>")
            ' ArraySize comes before the entries and holds the number of items enumerated below.
            ' For example, a list of 3 menus gives <ArraySize>3</ArraySize> followed by three
            ' PanelTopMenuList blocks.
            strXml.Append(String.Format("<ArraySize>{0}</ArraySize>", ToSafeHtml(PanelTopMenuList.Count.ToString)))
            For Each PanelTopMenu As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CPanelTopMenu In PanelTopMenuList
                strXml.Append("<PanelTopMenuList>")
                ' Index and SelectFunction are written for every entry, even when empty, while
                ' every field after them is optional.
                strXml.Append(String.Format("<Index>{0}</Index>", ToSafeHtml(PanelTopMenu.Index)))
                strXml.Append(String.Format("<SelectFunction>{0}</SelectFunction>", ToSafeHtml(PanelTopMenu.SelectFunction)))

                ' Each optional field is emitted only when its string has at least one character,
                ' so an empty value produces no element at all rather than an empty tag. Length is
                ' read directly, so these properties are expected to be non-null here.
                If PanelTopMenu.Application.Length > 0 Then
                    strXml.Append(String.Format("<Application>{0}</Application>", ToSafeHtml(PanelTopMenu.Application)))
                End If

                If PanelTopMenu.CopySetting.Length > 0 Then
                    strXml.Append(String.Format("<Copy>{0}</Copy>", ToSafeHtml(PanelTopMenu.CopySetting)))
                End If

                If PanelTopMenu.ScanFax.Length > 0 Then
                    strXml.Append(String.Format("<ScanFax>{0}</ScanFax>", ToSafeHtml(PanelTopMenu.ScanFax)))
                End If

                If PanelTopMenu.SystemBox.Length > 0 Then
                    strXml.Append(String.Format("<SystemBox>{0}</SystemBox>", ToSafeHtml(PanelTopMenu.SystemBox)))
                End If

                If PanelTopMenu.CopyProgramId.Length > 0 Then
                    strXml.Append(String.Format("<CopyProgramId>{0}</CopyProgramId>", ToSafeHtml(PanelTopMenu.CopyProgramId)))
                End If

                If PanelTopMenu.CopyProgramIconId.Length > 0 Then
                    strXml.Append(String.Format("<CopyProgramIconId>{0}</CopyProgramIconId>", ToSafeHtml(PanelTopMenu.CopyProgramIconId)))
                End If

                If PanelTopMenu.ScanFaxProgramId.Length > 0 Then
                    strXml.Append(String.Format("<ScanFaxProgramId>{0}</ScanFaxProgramId>", ToSafeHtml(PanelTopMenu.ScanFaxProgramId)))
                End If

                If PanelTopMenu.ScanFaxProgramIconId.Length > 0 Then
                    strXml.Append(String.Format("<ScanFaxProgramIconId>{0}</ScanFaxProgramIconId>", ToSafeHtml(PanelTopMenu.ScanFaxProgramIconId)))
                End If

                If PanelTopMenu.OpenapiAppliName.Length > 0 Then
                    strXml.Append(String.Format("<OpenapiAppliName>{0}</OpenapiAppliName>", ToSafeHtml(PanelTopMenu.OpenapiAppliName)))
                End If

                If PanelTopMenu.OpenapiAppliListIconId.Length > 0 Then
                    strXml.Append(String.Format("<OpenapiAppliListIconId>{0}</OpenapiAppliListIconId>", ToSafeHtml(PanelTopMenu.OpenapiAppliListIconId)))
                End If

                If PanelTopMenu.OpenapiAppGroupId.Length > 0 Then
                    strXml.Append(String.Format("<OpenapiAppGroupId>{0}</OpenapiAppGroupId>", ToSafeHtml(PanelTopMenu.OpenapiAppGroupId)))
                End If

                strXml.Append("</PanelTopMenuList>")
            Next
            strXml.Append("</PanelTopMenu>")

            Return strXml.ToString
        End Function

        ''' <summary>
        ''' PowerMessageの設定値XMLを取得します。
        ''' </summary>
        ''' <param name="Power">PowerMessageの設定が一式含まれるオブジェクト</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>XML文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingPowerMessage(ByVal Power _
         As DataObjectV71.Device.AdminSetting.Permanent.CPower _
         , ByVal MessageNamespace As String) As String
            Dim strXml As New StringBuilder

            strXml.Append("<Power>")

            '▼項目：低電力モード
            strXml.Append(String.Format("<LowPower><Value>{0}</Value></LowPower>", Power.LowPower.Value))
            '▲項目：低電力モード

            '▼項目：スリープモード
            strXml.Append("<SleepMode>")
            ' Enable is lowercased before writing, so a stored "True" becomes "true". The other
            ' flags in this method are written exactly as stored.
            strXml.Append(String.Format("<Enable>{0}</Enable>", Power.SleepMode.Enable.ToLower))
            strXml.Append(String.Format("<Value>{0}</Value>", Power.SleepMode.Value))
            strXml.Append("</SleepMode>")
            '▲項目：スリープモード

            '▼項目：スリープからの復帰時間
            strXml.Append("<DeepSleep>")
            ' DeepSleep carries only the ExtendedEnable child in this message.
            strXml.Append(String.Format("<ExtendedEnable>{0}</ExtendedEnable>", Power.DeepSleep.ExtendedEnable))
            strXml.Append("</DeepSleep>")
            '▲項目：スリープからの復帰時間

            '▼項目：節電キー
            strXml.Append(String.Format("<SavePowerKey>{0}</SavePowerKey>", Power.SavePowerKey))
            '▲項目：節電キー

            '▼項目：FAX受信印刷後モード
            strXml.Append(String.Format("<FaxPowerSave>{0}</FaxPowerSave>", Power.FaxPowerSave))
            '▲項目：FAX受信印刷後モード

            '▼項目：自動電源オフモード
            strXml.Append("<AutoPowerOff>")
            ' The auto power off time is split into separate Hour and Minute children nested under
            ' Time. For example, a value stored as 2 hours and 30 minutes gives
            ' <Time><Hour>2</Hour><Minute>30</Minute></Time>.
            strXml.Append(String.Format("<Enable>{0}</Enable>", Power.AutoPowerOff.Enable))
            strXml.Append("<Time>")
            strXml.Append(String.Format("<Hour>{0}</Hour>", Power.AutoPowerOff.Time.Hour))
            strXml.Append(String.Format("<Minute>{0}</Minute>", Power.AutoPowerOff.Time.Minute))
            strXml.Append("</Time>")
            strXml.Append("</AutoPowerOff>")
            '▲項目：自動電源オフモード

            '▼項目：FAX/スキャン送信およびコピー後モード
            strXml.Append(String.Format("<FaxScanPowerSave>{0}</FaxScanPowerSave>", Power.FaxScanPowerSave))
            '▲項目：FAX/スキャン送信およびコピー後モード

            '▼項目：顔検知を使った節電
            If Not String.IsNullOrEmpty(Power.ElectrostaticSensor) Then
                ' ElectrostaticSensor is the only optional power item and is left out when null or
                ' empty. Every other power element is always written, and none of these values
                ' pass through ToSafeHtml, unlike the menu list.
                strXml.Append(String.Format("<ElectrostaticSensor>{0}</ElectrostaticSensor>", Power.ElectrostaticSensor))
            End If
            '▲項目：顔検知を使った節電

            strXml.Append("</Power>")

            Return strXml.ToString
        End Function

#End Region

#Region "ユーザー一覧"
        ''' <summary>
        ''' ユーザー情報の設定値XMLを取得します。
        ''' </summary>
        ''' <param name="AuthUserSetting">ユーザー情報設定値を含むオブジェクト</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>XML文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetAuthUserSettingMessage(ByVal AuthUserSetting As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting,
                                                         ByVal MessageNamespace As String,
                                                         ByVal HasTrack As Boolean,
                                                         ByVal IsDelPassword As Boolean) As String
            Dim strXml As String

            ' -- インスタンスのコピーを作成 --
            Dim AuthUserSettingCopy As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting = AuthUserSetting.Copy()
            ' Any exception raised while adjusting or serializing the copy is caught, and the
            ' function then returns an empty string instead of throwing. The Copy call sits before
            ' this Try, so it is not covered by the handler.
            Try
                ' -- Userタイプがパブリックならば上書きを使用しない設定にする --
                If AuthUserSettingCopy.UserType.Equals("Public") Then
                    ' Public users never send a track and always send OverWritePassword as
                    ' "false", whatever the input held.
                    AuthUserSettingCopy.OverWritePassword = "false"
                    AuthUserSettingCopy.TrackID = Nothing
                    AuthUserSettingCopy.TrackName = Nothing
                Else
                    ' Whether or not TrackID is empty, the assignment after this check sets it to
                    ' Nothing. So for non-Public users TrackID always ends as Nothing, while
                    ' TrackName is kept.
                    If AuthUserSettingCopy.TrackID = "" Then
                        AuthUserSettingCopy.TrackID = Nothing
                    End If
                    ' -XML生成時にNothing（null）が""（空）に変換されてtrackIDに""が書き込まれてしまうため Nothing（null）を設定する
                    AuthUserSettingCopy.TrackID = Nothing
                End If

                ' When HasTrack is False, both track fields are cleared regardless of user type.
                ' TrackName therefore survives only for a non-Public user with HasTrack True.
                If Not HasTrack Then
                    AuthUserSettingCopy.TrackID = Nothing
                    AuthUserSettingCopy.TrackName = Nothing
                End If

                ' -- パスワードを削除する設定の場合はNothing(_null)を設定する --
                If AuthUserSettingCopy.Password = "" Then
                    ' An empty password becomes Nothing only when IsDelPassword is set. Otherwise
                    ' the empty string is kept and serialized as it is, and a non-empty password
                    ' is never touched.
                    If IsDelPassword Then
                        AuthUserSettingCopy.Password = Nothing
                    End If
                End If

                ' -- 制限をOFF設定にした場合、limitの値を送信しない --
                If AuthUserSettingCopy.BoxNumberLimit.IsLimitOn = False Then
                    ' The four limit groups are checked independently. For example, with color
                    ' print off and black-and-white on, only the BwPrint limit keeps its value,
                    ' while its IsLimitOn flag is still sent for every group.
                    AuthUserSettingCopy.BoxNumberLimit.Limit = Nothing
                End If
                If AuthUserSettingCopy.BwPrint.IsLimitOn = False Then
                    AuthUserSettingCopy.BwPrint.Limit = Nothing
                End If
                If AuthUserSettingCopy.ColorPrint.IsLimitOn = False Then
                    AuthUserSettingCopy.ColorPrint.Limit = Nothing
                End If
                If AuthUserSettingCopy.TotalPrint.IsLimitOn = False Then
                    AuthUserSettingCopy.TotalPrint.Limit = Nothing
                End If

                ' -- usertypeによって送信しない項目を設定 --
                If "Public".Equals(AuthUserSettingCopy.UserType) Then
                    ' -- PUBLICの場合 --
                    AuthUserSettingCopy.IconID = Nothing                       ' -- アイコンID --
                    ' This test uses "Public".Equals(UserType), which yields False on a null
                    ' UserType. The earlier UserType.Equals call needs a non-null value, and a
                    ' failure there lands in the Catch. Non-Public users keep IconID and AuthNo
                    ' but lose EnablePrintColorJobLimit.
                    AuthUserSettingCopy.AuthNo = Nothing                       ' -- パスワード --
                Else
                    ' -- USER，ADMINの場合 --
                    AuthUserSettingCopy.FunctionLimit.EnablePrintColorJobLimit = Nothing ' -- 印刷ジョブのカラー印刷 --
                End If
                ' IconID ""はnull相当
                If AuthUserSettingCopy.IconID IsNot Nothing AndAlso AuthUserSettingCopy.IconID.Length = 0 Then
                    ' An empty IconID is treated as Nothing, so a Public user and a user with a
                    ' blank icon serialize IconID the same way.
                    AuthUserSettingCopy.IconID = Nothing
                End If
                If AuthUserSettingCopy.CardAuthData IsNot Nothing Then
                    ' Card and biometric authentication data are cleared for every user, so they
                    ' are never part of this message.
                    AuthUserSettingCopy.CardAuthData = Nothing
                End If
                If AuthUserSettingCopy.BiometricAuthData IsNot Nothing Then
                    AuthUserSettingCopy.BiometricAuthData = Nothing
                End If
                ' EnableMobilePrint is cleared for every user type, unlike
                ' EnablePrintColorJobLimit, which is cleared only for non-Public users.
                AuthUserSettingCopy.FunctionLimit.EnableMobilePrint = Nothing   ' -- モバイル印刷ジョブのカラー印刷 --

                ' Serialization runs on the object returned by Copy after all the edits above. The
                ' string edits that follow depend on the element names the serializer produces.
                strXml = CXmlSerializeUtility.GetSerializedXml(AuthUserSettingCopy, GetType(DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting), MessageNamespace)
                ' -- ReferGroupListの配列数をArraySizeタグに設定 --
                Dim referLicenceGroupIndex As Integer = strXml.IndexOf("<ReferLicenceGroup>")
                ' IndexOf gives -1 when the tag is absent, and the check for greater than 0 skips
                ' that case. The ArraySize element is inserted just before the first
                ' ReferLicenceGroup start tag, carrying the ReferGroupList count. For example, two
                ' groups give "<ArraySize>2</ArraySize><ReferLicenceGroup>".
                If referLicenceGroupIndex > 0 Then
                    strXml = strXml.Insert(referLicenceGroupIndex,
                        String.Format("<ArraySize>{0}</ArraySize>", AuthUserSettingCopy.ReferLicence.ReferGroupSetting.ReferGroupList.Count))
                End If

                ' <TrackName />を<TrackName></TrackName>に変換
                strXml = strXml.Replace("<TrackName />", "<TrackName></TrackName>")

                ' The returned text has had ArraySize inserted and any self-closing TrackName
                ' expanded into an open and close pair. An empty TrackName is therefore sent as an
                ' empty element with both tags.
                Return strXml

            Catch ex As Exception
                Return ""
            End Try
        End Function

#End Region

    End Class

End Namespace
