' Supplies the choice lists for the operation-lock settings and forwards edit and error checks to
' a COperationLevel. Six of the lists share one shape: a Permission entry keyed CStr(False), which
' is "False", followed by a Prohibition entry keyed CStr(True), which is "True". The From address
' list instead uses three named keys. Every call builds a new ArrayList and fetches its labels
' from CResource at that moment.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v2.Library.Combo

Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library

Namespace Utility
    Public Class CAuthProhibitionSetting

        'プライオリティジョブ変更ロック

        Public Shared Function GetPriorityJobChangeLockItemList() As ArrayList
            ' The allowing entry is index 0 and the prohibiting entry is index 1, so a setting of
            ' True has the key of the second item.
            Dim ComboList As New ArrayList

            With ComboList
                '許可する
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("Permission", "", "")))
                '禁止する
                .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition", "", "")))
            End With

            Return ComboList
        End Function

        'ジョブ削除ロック

        Public Shared Function GetDeleteJobLockItemList() As ArrayList
            Dim ComboList As New ArrayList

            With ComboList
                '許可する
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("Permission", "", "")))
                '禁止する
                .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition", "", "")))
            End With

            Return ComboList
        End Function

        '宛先帳ロック

        Public Shared Function GetAddressLockItemList() As ArrayList
            Dim ComboList As New ArrayList

            With ComboList
                '許可する
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("Permission", "", "")))
                '禁止する
                .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition", "", "")))
            End With

            Return ComboList
        End Function

        '倍率ドロップダウン

        Public Shared Function GetMagnificationLockItemList() As ArrayList
            Dim ComboList As New ArrayList

            With ComboList
                '許可する
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("Permission", "", "")))
                '禁止する
                .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition", "", "")))
            End With

            Return ComboList
        End Function

        'Fromアドレスロック

        Public Shared Function GetFromAddressLockItemList() As ArrayList
            ' The keys here are "Allow", "FixedAdminAddr" and "PriorityUserAddr", not Boolean
            ' text. The first entry's label comes from the "Enabled" resource rather than from
            ' "Permission".
            Dim ComboList As New ArrayList

            With ComboList
                '制限しない
                .Add(New CComboBoxListItem("Allow", CResource.GetResource("Enabled", "", "")))
                '内部管理者のメールアドレスを使用する
                .Add(New CComboBoxListItem("FixedAdminAddr", CResource.GetResource("Prohibition_AdminAddress", "", "")))
                'ログインユーザのメールアドレスを使用する
                .Add(New CComboBoxListItem("PriorityUserAddr", CResource.GetResource("Prohibition_UserAddress", "", "")))
            End With

            Return ComboList
        End Function

        'オーバーレイロック

        Public Shared Function GetOverlayLockItemList() As ArrayList
            Dim ComboList As New ArrayList

            With ComboList
                '許可する
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("Permission", "", "")))
                '禁止する
                .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition", "", "")))
            End With

            Return ComboList
        End Function


        '認証ユーザー登録・削除禁止

        Public Shared Function GetAuthDataRegisterLockItemList() As ArrayList
            Dim ComboList As New ArrayList

            With ComboList
                '許可する
                .Add(New CComboBoxListItem(CStr(False), CResource.GetResource("Permission", "", "")))
                '禁止する
                .Add(New CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition", "", "")))
            End With

            Return ComboList
        End Function

        '更新があるか
        Public Shared Function IsEdited(ByVal objOperationLevel As COperationLevel) As Boolean
            ' The edit state belongs to the COperationLevel object and is only forwarded here, so
            ' passing Nothing raises a NullReferenceException.
            Return objOperationLevel.IsEdited()
        End Function

        'エラーがあるか
        Public Shared Function IsError(ByVal objOperationLevel As COperationLevel) As Boolean
            ' Forwards in the same way as IsEdited, with the same result for Nothing.
            Return objOperationLevel.IsError()
        End Function
    End Class
End Namespace
