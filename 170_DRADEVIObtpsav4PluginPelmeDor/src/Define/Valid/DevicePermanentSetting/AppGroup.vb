' Checks an application group entry: the group name must be present and at most 16 characters
' long, and an icon must be supplied when icon registration is on. Valids clears the shared
' Validater.ErrorLists, records each failure through CommonCheck.setErrorItem, and returns False
' when any were recorded.
Namespace Define.Valid.DevicePermanentSetting
	''' <summary>
	''' 装置タブ⇒アプリケーショングループのチェック
	''' </summary>
	''' <remarks></remarks>
	Public Class AppGroup
		Inherits DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Valid.Check.CommonCheck

		''' <summary>
		''' 項目チェック
		''' </summary>
		''' <param name="objCheckObject">対象dataObject</param>
        ''' <param name="IsVoiceGuidance">ボイスガイドが有効か</param>
        ''' <param name="IsOpenApiAppli">OpenApiアプリケーションが有効か</param>
		''' <returns>チェック結果</returns>
		''' <remarks></remarks>
        Public Shared Function Valids(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup, ByVal IsVoiceGuidance As Boolean, ByVal IsOpenApiAppli As Boolean) As Boolean

			'error list clear
			Validater.ErrorLists.Clear()

			'チェックメソッド
			With objCheckObject

				'^グループ名^
				If (objCheckObject.GroupName Is Nothing) OrElse _
				   (objCheckObject.GroupName.Trim.Length = 0) Then
					' A name made only of spaces counts as missing because it is trimmed before
					' the length test.
					CommonCheck.setErrorItem(Constant.Fixed.APPGROUP.GroupNameNecessary)
				End If
				' This runs even after a missing-name error, so both items can be reported; the
				' limit is passed as the string "16".
				If (Checker.IsMaxLength(objCheckObject.GroupName, "16") = False) Then
					CommonCheck.setErrorItem(Constant.Fixed.APPGROUP.GroupNameLength)
				End If

				'^グループアイコン^
				If objCheckObject.IsIconRegistration Then
					' Icon data is required only when IsIconRegistration is True; otherwise blank
					' data passes.
					If (objCheckObject.IconData Is Nothing) OrElse _
					   (objCheckObject.IconData.Trim.Length = 0) Then
						CommonCheck.setErrorItem(Constant.Fixed.APPGROUP.GroupIcon)
					End If
				End If

			End With


			'エラーリストに値が含まれている場合
			If Validater.ErrorLists.Count > 0 Then
				Return False
			End If

			Return True

		End Function

	End Class
End Namespace
