' Builds the intermediate setting strings for OpenAPI applications, application groups, group
' membership, panel top-menu buttons, power saving and a single authentication user. Each builder
' is a shared, stateless function that appends to a StringBuilder in a fixed order: an opening
' tag, an optional ArraySize holding the collection count, one child block per item in enumeration
' order, and the closing tag. Item text goes through ToSafeHtml, except in the power message,
' whose values are inserted as they are. The user message works differently: it blanks or removes
' fields on the object returned by Copy, serializes that object with CXmlSerializeUtility, then
' patches the resulting text.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent

Namespace Utility
Partial Public Class CMessageUtility


#Region "OpenAPIアプリケーション設定"

    ''' <summary>
    ''' OpenAPIアプリケーション一覧(DB)設定中間文字列作成
    ''' </summary>
    ''' <param name="OpenapiAppList">データベース内容</param>
    ''' <param name="MessageNamespace">XMLスキーマ</param>
    ''' <returns>設定用中間文字列</returns>
    ''' <remarks></remarks>
    Public Shared Function GetOpenapiAppList(ByVal OpenapiAppList As COpenapiAppList, ByVal MessageNamespace As String) As String
        ' No ArraySize element is written here, unlike the group and membership builders, so an
        ' empty list yields only the opening and closing OpenapiAppList tags.
        Dim res As New StringBuilder
        res.Append("<OpenapiAppList>")
        For Each item As Parameter.COpenapiApp In OpenapiAppList
            res.Append(String.Format("<AppListName>{0}</AppListName>", _
                        ToSafeHtml(item.AppListName)))
        Next
        res.Append("</OpenapiAppList>")
        Return res.ToString
    End Function

    ''' <summary>
    ''' OpenAPIアプリケーショングループ設定中間文字列作成
    ''' </summary>
    ''' <param name="OpenapiAppGroupList"></param>
    ''' <param name="MessageNamespace">XMLスキーマ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetOpenapiAppGroup(ByVal OpenapiAppGroupList As COpenapiAppGroupList, ByVal MessageNamespace As String) As String
        Dim res As New StringBuilder()
        res.Append("<OpenapiAppGroupList>")
        ' ArraySize carries the count taken before the loop, so three groups produce
        ' <ArraySize>3</ArraySize> followed by three OpenapiAppGroup blocks.
        res.Append(String.Format("<ArraySize>{0}</ArraySize>", _
                ToSafeHtml(OpenapiAppGroupList.Count.ToString)))
        For Each item As Parameter.COpenapiAppGroup In OpenapiAppGroupList
            res.Append("<OpenapiAppGroup>")
            res.Append(String.Format("<Index>{0}</Index>", _
                        ToSafeHtml(item.Index)))
            ' AutoAllocate is always written as the fixed text Off; no member of the item feeds
            ' it.
            res.Append(String.Format("<AutoAllocate>{0}</AutoAllocate>", _
                        ToSafeHtml("Off")))
            res.Append(String.Format("<IconRegistration>{0}</IconRegistration>", _
                        ToSafeHtml(item.IconRegistration)))
            res.Append(String.Format("<Enable>{0}</Enable>", _
                        ToSafeHtml(item.Enable)))
            res.Append(String.Format("<GroupName>{0}</GroupName>", _
                        ToSafeHtml(item.GroupName)))
            res.Append("</OpenapiAppGroup>")
        Next
        res.Append("</OpenapiAppGroupList>")
        Return res.ToString()
    End Function

    ''' <summary>
    ''' OpenAPIアプリケーショングループに所属アプリケーション設定中間文字列作成
    ''' </summary>
    ''' <param name="GroupAffiliationAppList"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetGroupAffiliationAppList(ByVal GroupAffiliationAppList As CGroupAffiliationAppList, ByVal MessageNamespace As String) As String
        Dim res As New StringBuilder()
        res.Append("<GroupAffiliationAppList>")
        ' The count comes first, as in GetOpenapiAppGroup, so two memberships give
        ' <ArraySize>2</ArraySize> followed by two GroupAffiliationApp blocks, each holding AppId
        ' and AppGroupIndex.
        res.Append(String.Format("<ArraySize>{0}</ArraySize>", _
                ToSafeHtml(GroupAffiliationAppList.Count.ToString)))
        For Each item As Parameter.CGroupAffiliationApp In GroupAffiliationAppList
            res.Append("<GroupAffiliationApp>")
            res.Append(String.Format("<AppId>{0}</AppId>", _
                        ToSafeHtml(item.AppId)))
            res.Append(String.Format("<AppGroupIndex>{0}</AppGroupIndex>", _
                        ToSafeHtml(item.AppGroupIndex)))
            res.Append("</GroupAffiliationApp>")
        Next
        res.Append("</GroupAffiliationAppList>")
        Return res.ToString
    End Function

#End Region

#Region "パネルのメニューボタン設定"

    ''' <summary>
    ''' GetPermanentSettingPanelTopMenuList
    ''' </summary>
    ''' <param name="PanelTopMenuList"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns>設定用中間文字列</returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermanentSettingPanelTopMenuList(ByVal PanelTopMenuList As CPanelTopMenuList, ByVal MessageNamespace As String) As String
        Dim res As New StringBuilder
        ' The outer element is PanelTopMenu and each entry is PanelTopMenuList, which is the
        ' element name SetPanelTopMenu reads its entries from.
        res.Append("<PanelTopMenu>")
        res.Append(String.Format("<ArraySize>{0}</ArraySize>", _
                          ToSafeHtml(PanelTopMenuList.Count.ToString)))
        For Each item As Parameter.CPanelTopMenu In PanelTopMenuList
            res.Append("<PanelTopMenuList>")
            res.Append(String.Format("<Index>{0}</Index>", _
                         ToSafeHtml(item.Index)))
            res.Append(String.Format("<SelectFunction>{0}</SelectFunction>", _
                         ToSafeHtml(item.SelectFunction)))
            ' Each optional member is written only when its text is non-empty. Calling Length on a
            ' member that is Nothing throws, and because nothing catches it here, the exception
            ' leaves this method.
            If item.Application.Length > 0 Then
                res.Append(String.Format("<Application>{0}</Application>", _
                             ToSafeHtml(item.Application)))
            End If
            If item.CopySetting.Length > 0 Then
                ' CopySetting is emitted under the element name Copy rather than under its own
                ' member name.
                res.Append(String.Format("<Copy>{0}</Copy>", _
                             ToSafeHtml(item.CopySetting)))
            End If
            If item.ScanFax.Length > 0 Then
                res.Append(String.Format("<ScanFax>{0}</ScanFax>", _
                             ToSafeHtml(item.ScanFax)))
            End If
            If item.SystemBox.Length > 0 Then
                res.Append(String.Format("<SystemBox>{0}</SystemBox>", _
                             ToSafeHtml(item.SystemBox)))
            End If
            If item.CopyProgramId.Length > 0 Then
                res.Append(String.Format("<CopyProgramId>{0}</CopyProgramId>", _
                                         ToSafeHtml(item.CopyProgramId)))
            End If
            If item.CopyProgramIconId.Length > 0 Then
                res.Append(String.Format("<CopyProgramIconId>{0}</CopyProgramIconId>", _
                                         ToSafeHtml(item.CopyProgramIconId)))
            End If
            If item.ScanFaxProgramId.Length > 0 Then
                res.Append(String.Format("<ScanFaxProgramId>{0}</ScanFaxProgramId>", _
                                         ToSafeHtml(item.ScanFaxProgramId)))
            End If
            If item.ScanFaxProgramIconId.Length > 0 Then
                res.Append(String.Format("<ScanFaxProgramIconId>{0}</ScanFaxProgramIconId>", _
                                         ToSafeHtml(item.ScanFaxProgramIconId)))
            End If
            If item.OpenapiAppliName.Length > 0 Then
                res.Append(String.Format("<OpenapiAppliName>{0}</OpenapiAppliName>", _
                                         ToSafeHtml(item.OpenapiAppliName)))
            End If
            If item.OpenapiAppliListIconId.Length > 0 Then
                res.Append(String.Format("<OpenapiAppliListIconId>{0}</OpenapiAppliListIconId>", _
                                         ToSafeHtml(item.OpenapiAppliListIconId)))
            End If
            If item.OpenapiAppGroupId.Length > 0 Then
                res.Append(String.Format("<OpenapiAppGroupId>{0}</OpenapiAppGroupId>", _
                                         ToSafeHtml(item.OpenapiAppGroupId)))
            End If
            res.Append("</PanelTopMenuList>")
        Next
        res.Append("</PanelTopMenu>")

        Return res.ToString()
    End Function

#End Region

#Region "省エネ設定"
    ''' <summary>
    ''' 省エネ設定(DB)設定中間文字列作成
    ''' </summary>
    ''' <param name="Power">データベース内容</param>
    ''' <param name="MessageNamespace">XMLスキーマ</param>
    ''' <returns>設定用中間文字列</returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermanentSettingPowerMessage(ByVal Power As CPower, ByVal MessageNamespace As String) As String
        Dim res As New StringBuilder
        res.Append("<Power>")
        ' Power values are formatted directly, without ToSafeHtml. LowPower, SleepMode, DeepSleep,
        ' AutoPowerOff and its Time must all be non-null, or a NullReferenceException escapes to
        ' the caller.
        res.Append(String.Format("<LowPower><Value>{0}</Value></LowPower>", _
                    Power.LowPower.Value))

        res.Append("<SleepMode>")
        ' Only SleepMode Enable is lowercased, so a stored True is written as true; the
        ' AutoPowerOff Enable below is written exactly as stored.
        res.Append(String.Format("<Enable>{0}</Enable>", _
            Power.SleepMode.Enable.ToLower()))
        res.Append(String.Format("<Value>{0}</Value>", _
            Power.SleepMode.Value))
        res.Append("</SleepMode>")

        res.Append("<DeepSleep>")
        res.Append(String.Format("<ExtendedEnable>{0}</ExtendedEnable>", _
            Power.DeepSleep.ExtendedEnable))
        res.Append("</DeepSleep>")

        res.Append(String.Format("<SavePowerKey>{0}</SavePowerKey>", _
                    Power.SavePowerKey))
        res.Append("<AutoPowerOff>")
        res.Append(String.Format("<Enable>{0}</Enable>", _
                    Power.AutoPowerOff.Enable))
        res.Append("<Time>")
        res.Append(String.Format("<Hour>{0}</Hour>", _
                    Power.AutoPowerOff.Time.Hour))

        res.Append(String.Format("<Minute>{0}</Minute>", _
                    Power.AutoPowerOff.Time.Minute))
        res.Append("</Time>")
        res.Append("</AutoPowerOff>")
        res.Append(String.Format("<FaxScanPowerSave>{0}</FaxScanPowerSave>", _
                    Power.FaxScanPowerSave))

        ' ElectrostaticSensor is left out entirely when it is Nothing or empty, rather than being
        ' written as an empty element.
        If Not String.IsNullOrEmpty(Power.ElectrostaticSensor) Then
            res.Append(String.Format("<ElectrostaticSensor>{0}</ElectrostaticSensor>", _
                        Power.ElectrostaticSensor))
        End If

        res.Append("</Power>")
        Return res.ToString
    End Function
#End Region

    ''' <summary>
    ''' ユーザー情報(1件)のシリアライズがされたXMLを整形する。
    ''' </summary>
    ''' <param name="AuthUserSetting"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAuthUserSettingMessage(ByVal AuthUserSetting As DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByVal MessageNamespace As String, ByVal HasTrack As Boolean, ByVal IsDelPassword As Boolean) As String

        'シリアライズ元となるオブジェクトを表すCloneオブジェクトを作る
        Dim std As DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting = AuthUserSetting.Copy

        ' Every change below is made on the object returned by Copy. Any exception inside,
        ' including UserType being Nothing at the first Equals call, makes the method return an
        ' empty string.
        Try
            If std.UserType.Equals("Public") Then
                'ユーザー種別が共有ユーザーの場合、上書き保存許可、
                'トラックID、トラック名は常にnullに設定する
                std.OverWritePassword = "false"
                std.TrackID = Nothing
                std.TrackName = Nothing
            Else
                'ユーザー種別が個人ユーザー、一括コピーガードユーザーの場合
                'トラックIDがブランクならnullに設定する
                If std.TrackID = "" Then
                    std.TrackID = Nothing
                End If
                'トラックIDは常にnull
                std.TrackID = Nothing
            End If

            ' After this block, TrackID is always Nothing for every user type, and TrackName
            ' survives only for non-Public users when HasTrack is True.
            If Not HasTrack Then
                'オプション非搭載の場合
                'トラックID、トラック名を常にnullに設定する
                std.TrackID = Nothing
                std.TrackName = Nothing
            End If

            ' VB string equality treats Nothing as equal to an empty string, so a Password that is
            ' already Nothing also enters this branch.
            If std.Password = "" Then
                'パスワードがブランクの場合
                If IsDelPassword Then
                    'パスワード削除の場合nullを設定する
                    std.Password = Nothing
                Else
                    'パスワード削除でない場合はそのままにする
                End If
            End If

            ' Each limit value is cleared when its switch is off; for example, BwPrint with
            ' IsLimitOn False has its Limit set to Nothing before serialization.
            If Not std.BoxNumberLimit.IsLimitOn Then
                std.BoxNumberLimit.Limit = Nothing
            End If
            If Not std.BwPrint.IsLimitOn Then
                std.BwPrint.Limit = Nothing
            End If
            If Not std.ColorPrint.IsLimitOn Then
                std.ColorPrint.Limit = Nothing
            End If
            If Not std.TotalPrint.IsLimitOn Then
                std.TotalPrint.Limit = Nothing
            End If

            'ユーザー種別に応じた要素一部削除
            If "Public".Equals(std.UserType) Then
                'ユーザー種別「Public」
                std.IconID = Nothing
                std.AuthNo = Nothing
            Else
                'ユーザー種別「個人」
                std.FunctionLimit.EnablePrintColorJobLimit = Nothing
            End If

            ' An empty IconID is turned into Nothing, matching the Public case above, where IconID
            ' is always cleared.
            If std.IconID IsNot Nothing AndAlso std.IconID.Length = 0 Then
                std.IconID = Nothing
            End If
            'カード認証データはなにがあっても送信しない
            'ClearTextの上、DBに登録される。
            If std.CardAuthData IsNot Nothing Then
                std.CardAuthData = Nothing
            End If

            '生体認証データはなにがあっても送信しない(1.8)
            If std.BiometricAuthData IsNot Nothing Then
                std.BiometricAuthData = Nothing
            End If

            '中間ファイル作成
            Dim strUser As String = CXmlSerializeUtility.GetSerializedXml(std, GetType(DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting), MessageNamespace)
            '比較
            Dim pos As Integer = strUser.IndexOf("<ReferLicenceGroup>")
            ' The count is inserted immediately before the first ReferLicenceGroup tag; for
            ' example, two groups give <ArraySize>2</ArraySize><ReferLicenceGroup>. A match at
            ' position 0, or no match, inserts nothing.
            If pos > 0 Then
                strUser = strUser.Insert(pos, _
                        String.Format("<ArraySize>{0}</ArraySize>", _
                            std.ReferLicence.ReferGroupSetting.ReferGroupList.Count))
            End If
            ' Only the exact self-closing spelling with one space is rewritten, and it becomes an
            ' explicit empty start and end pair.
            strUser = strUser.Replace("<TrackName />", "<TrackName></TrackName>")
            Return strUser

        Catch ex As Exception
            Return ""
        Finally
        End Try
    End Function
End Class
End Namespace
