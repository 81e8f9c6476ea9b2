' Builds the fixed option lists for the operation-lock combo boxes, and passes edit and error
' state through from a COperationLevel object. Each list is a new ArrayList of CComboBoxListItem
' pairs. Each pair holds a stored value and a label fetched from CResource by key, so every call
' returns a fresh list the caller may change. Six of the lists hold the same two entries,
' permission then prohibition, keyed by Boolean text. The sender-address list holds three named
' choices instead.
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library

Namespace Utility

	Public Class CAuthProhibitionSetting

		'優先順位ジョブ変更の禁止項目リストを返す.
		Public Shared Function GetPriorityJobChangeLockItemList() As ArrayList
			Dim list As ArrayList
			list = New ArrayList

			With list
				' CStr(False) gives "False", so index 0 stores "False" with the Permission label
				' and index 1 stores "True" with the Prohibition label; choosing Prohibition
				' therefore yields the value "True".
				.Add(New v2.Library.Combo.CComboBoxListItem(CStr(False), CResource.GetResource("Permission")))
				.Add(New v2.Library.Combo.CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition")))
			End With

			Return list
		End Function

		'ジョブキャンセルロックの禁止項目リストを返す.
		Public Shared Function GetDeleteJobLockItemList() As ArrayList
			Dim list As ArrayList
			list = New ArrayList

			With list
				.Add(New v2.Library.Combo.CComboBoxListItem(CStr(False), CResource.GetResource("Permission")))
				.Add(New v2.Library.Combo.CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition")))
			End With

			Return list
		End Function

		'アドレス帳変更の禁止項目リストを返す.
		Public Shared Function GetAddressLockItemList() As ArrayList
			Dim list As ArrayList
			list = New ArrayList

			With list
				.Add(New v2.Library.Combo.CComboBoxListItem(CStr(False), CResource.GetResource("Permission")))
				.Add(New v2.Library.Combo.CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition")))
			End With

			Return list
		End Function

		'倍率ロックの禁止項目リストを返す.
		Public Shared Function GetMagnificationLockItemList() As ArrayList
			Dim list As ArrayList
			list = New ArrayList

			With list
				.Add(New v2.Library.Combo.CComboBoxListItem(CStr(False), CResource.GetResource("Permission")))
				.Add(New v2.Library.Combo.CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition")))
			End With

			Return list
		End Function

		'送信元禁止の禁止項目リストを返す.
		Public Shared Function GetFromAddressLockItemList() As ArrayList
			Dim list As ArrayList
			list = New ArrayList

			With list
				' Unlike the other lists, the values here are three named strings rather than
				' Boolean text, and the first entry takes its label from the Enabled resource
				' rather than Permission.
				.Add(New v2.Library.Combo.CComboBoxListItem("Allow", CResource.GetResource("Enabled")))
				.Add(New v2.Library.Combo.CComboBoxListItem("FixedAdminAddr", CResource.GetResource("Prohibition_AdminAddress")))
				.Add(New v2.Library.Combo.CComboBoxListItem("PriorityUserAddr", CResource.GetResource("Prohibition_UserAddress")))
			End With

			Return list
		End Function

		'オーバーレイロックの禁止項目リストを返す.
		Public Shared Function GetOverlayLockItemList() As ArrayList
			Dim list As ArrayList
			list = New ArrayList

			With list
				.Add(New v2.Library.Combo.CComboBoxListItem(CStr(False), CResource.GetResource("Permission")))
				.Add(New v2.Library.Combo.CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition")))
			End With

			Return list
		End Function

		'認証データ登録ロックの禁止項目リストを返す.
		Public Shared Function GetAuthDataRegisterLockItemList() As ArrayList
			Dim list As ArrayList
			list = New ArrayList

			With list
				.Add(New v2.Library.Combo.CComboBoxListItem(CStr(False), CResource.GetResource("Permission")))
				.Add(New v2.Library.Combo.CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition")))
			End With

			Return list
		End Function

		''' <summary>
		''' Both checks read the flag straight off the passed COperationLevel, so a Nothing argument
		''' raises a NullReferenceException.
		''' </summary>
		Public Shared Function IsEdited(ByVal objOperationLevel As DataObjectV41.Device.AdminSetting.Permanent.COperationLevel) As Boolean
			Return objOperationLevel.IsEdited
		End Function

		Public Shared Function IsError(ByVal objOperationLevel As DataObjectV41.Device.AdminSetting.Permanent.COperationLevel) As Boolean
			Return objOperationLevel.IsError
		End Function

	End Class

End Namespace
