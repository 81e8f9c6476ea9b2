' Supplies the option lists for the combo boxes on an authentication-prohibition settings screen,
' plus two pass-through checks on a COperationLevel object. Each list-building function returns a
' new ArrayList of CComboBoxListItem entries, with display text taken from CResource. Six of them
' offer the same two choices, keyed by the Boolean strings "False" and "True". The sender-address
' list uses three named string keys instead. IsEdited and IsError call the matching method on the
' COperationLevel they are given and return its result.
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library



Namespace Utility


    ''' <summary>
    ''' 認証禁止設定 static共通利用クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthProhibitionSetting

        ''' <summary>
        ''' 優先ジョブ変更禁止のコンボボックス
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPriorityJobChangeLockItemList() As ArrayList
            ' A new list is built on every call, so a caller that changes or rebinds its copy does
            ' not affect any other combo box.
            Dim objList As New ArrayList
            With objList
                'False：許可(Permission)　True：禁止(Prohibition)
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("Permission", "", "")))
                ' CStr(False) and CStr(True) produce "False" and "True", so the permit entry is
                ' always at index 0 and the prohibit entry at index 1.
                .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition", "", "")))
            End With
            ' The caller takes over the returned list; this class holds no state between calls.
            Return objList
        End Function

        ''' <summary>
        ''' ジョブ削除禁止
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeleteJobLockItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                'False：許可(Permission)　True：禁止(Prohibition)
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("Permission", "", "")))
                ' The same Permission/Prohibition pair is used here, so this combo box stores its
                ' value with the same "False"/"True" keys as the other Boolean lock lists.
                .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition", "", "")))
            End With
            Return objList
        End Function

        ''' <summary>
        ''' アドレス帳変更禁止
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetAddressLockItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                'False：許可(Permission)　True：禁止(Prohibition)
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("Permission", "", "")))
                .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition", "", "")))
            End With
            ' The list is returned unsorted, in insertion order, so the permit entry is the first
            ' item the user sees.
            Return objList
        End Function

        ''' <summary>
        ''' ネットワーク原寸禁止
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetMagnificationLockItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                'False：許可(Permission)　True：禁止(Prohibition)
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("Permission", "", "")))
                ' Because the key is the Boolean's string form, code that reads this setting back
                ' can turn the selected key into a Boolean again.
                .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition", "", "")))
            End With
            Return objList
        End Function

        ''' <summary>
        ''' インターネット FAX の送信元制御
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetFromAddressLockItemList() As ArrayList
            Dim objList As New ArrayList
            ' Unlike the Boolean lists, this one has three options keyed by fixed strings, so a
            ' stored value must match one of these three keys exactly.
            With objList
                ' "Allow" is shown with the "Enabled" resource text rather than "Permission".
                .Add(New CComboBoxListItem("Allow", CResource.GetResource("Enabled", "", "")))
                .Add(New CComboBoxListItem("FixedAdminAddr", CResource.GetResource("Prohibition_AdminAddress", "", "")))
                ' The order is Allow, FixedAdminAddr, PriorityUserAddr, so the two restricted
                ' modes follow the unrestricted one.
                .Add(New CComboBoxListItem("PriorityUserAddr", CResource.GetResource("Prohibition_UserAddress", "", "")))
            End With
            Return objList
        End Function

        ''' <summary>
        ''' 透かし印刷禁止
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetOverlayLockItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                'False：許可(Permission)　True：禁止(Prohibition)
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("Permission", "", "")))
                ' The entries are the same as in the other Boolean lock lists; only the setting it
                ' is bound to differs.
                .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition", "", "")))
            End With
            Return objList
        End Function

        ''' <summary>
        ''' 認証FAXなしでジョブを制御
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetAuthDataRegisterLockItemList() As ArrayList
            Dim objList As New ArrayList
            With objList
                'False：許可(Permission)　True：禁止(Prohibition)
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("Permission", "", "")))
                ' This is the last of the Boolean lock lists. It follows the same layout: "False"
                ' at index 0 and "True" at index 1.
                .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition", "", "")))
            End With
            Return objList
        End Function

        ''' <summary>
        ''' OperationLevel設定の編集有無をチェックします。
        ''' </summary>
        ''' <param name="objOperationLevel">チェック対象のCOperationLevelオブジェクト</param>
        ''' <returns>True:編集内容あり False:編集内容なし</returns>
        ''' <remarks></remarks>
        Public Shared Function IsEdited(ByVal objOperationLevel As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.COperationLevel) As Boolean
            'COperationLevelの編集チェックメソッドを呼ぶ
            Return objOperationLevel.IsEdited()
        End Function

        ''' <summary>
        ''' OperationLevel設定のInputError有無をチェックします。
        ''' </summary>
        ''' <param name="objOperationLevel">チェック対象のCOperationLevelオブジェクト</param>
        ''' <returns>True:入力エラーあり False:入力エラーなし</returns>
        ''' <remarks></remarks>
        Public Shared Function IsError(ByVal objOperationLevel As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.COperationLevel) As Boolean
            'COperationLevelの入力エラーチェックメソッドを呼ぶ
            Return objOperationLevel.IsError()
        End Function


    End Class
End Namespace
