' Validates the application registration held in a panel setting, examining only the first entry
' of its OpenapiAppList. That entry must have a name of at most 16 characters and, when icon
' registration is on, non-blank icon data. Unlike the other checks here, each failure sets
' ErrorStatus, records one REGAPPLIST key and returns False at once, so at most one error is
' reported.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Constant.Fixed
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.DevicePermanentSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter

Namespace Define.Valid.DevicePermanentSetting
Public Class RegAppList
    Inherits CommonCheck

	''' ************************************************************************************************
	''' <summary>
	'''		機能のパラメータチェック
	''' </summary>
	''' <param name="objCheckObject">チェック対象オブジェクト</param>
	''' <returns>チェック結果</returns>
	''' <remarks></remarks>
	''' ************************************************************************************************
    Public Shared Function Valids(ByVal objCheckObject As DataObjectV65.Device.AdminSetting.Permanent.CPanel) As Boolean

		'エラーリストをクリア
		Validater.ErrorLists.Clear()

		'ApplicationRegistrationName 最大桁数
		Dim maxLength As String = "16"

		' Item(0) is read with no count check, so the list must hold at least one entry.
		With objCheckObject

            '必須チェック アプリケーション登録名は必須
            If Checker.IsNecessary(.OpenapiAppSetting.OpenapiAppList.Item(0).AppListName, True) = False Then
                ' ErrorStatus is set before setErrorItem so the recorded error carries its kind,
                ' here a missing value.
                ErrorStatus = ERR_STATUS.Necessary
                setErrorItem(Constant.Fixed.REGAPPLIST.ApplicationRegistrationName)
                Return False
            End If

			' アプリケーション登録名　桁数チェック
            If Checker.IsMaxLength(.OpenapiAppSetting.OpenapiAppList.Item(0).AppListName, maxLength) = False Then
                ' The length limit is passed as the string "16", so a name of 17 characters fails
                ' here with the MaxLength status.
                ErrorStatus = ERR_STATUS.MaxLength
                setErrorItem(Constant.Fixed.REGAPPLIST.ApplicationRegistrationName)
                Return False
            End If

            ' Icon登録fileが未設定の場合エラーとする
            If .OpenapiAppSetting.OpenapiAppList.Item(0).IsIconRegistration = True Then
                ' Icon data that is Nothing, empty, or only whitespace after Trim counts as unset.
                If .OpenapiAppSetting.OpenapiAppList.Item(0).IconData Is Nothing OrElse .OpenapiAppSetting.OpenapiAppList.Item(0).IconData.Trim.Length = 0 Then
                    ErrorStatus = ERR_STATUS.Necessary
                    setErrorItem(Constant.Fixed.REGAPPLIST.ApplicationRegistrationIcon)
                    Return False
                End If
            End If

		End With

		'エラーリストが０件より大きければ
		If 0 < Validater.ErrorLists.Count() Then
			'Falseを返す
			Return False
		End If

		'Trueを返す
		Return True

	End Function

End Class

End Namespace
