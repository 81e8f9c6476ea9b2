' Helper routines for the user-authentication settings: edit and error checks, option lists for
' combo boxes, validation with a high-security policy check, change detection against an original
' copy, and adjustment of the assigned user count when no HDD is present. Validator runs the
' shared Define.Validater rules and, only if they pass, SecurityValidator. SecurityValidator
' returns its per-violation results through two parallel arrays. UpdateAuthSettingForHdd rescales
' AssignedAuthUser according to SimpleAuthenticateMode and the device's MaxEntry.
Imports DRADEVIO.bt.psa.v2.Library.Combo

Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Constant.Fixed

Namespace Utility
	Public Class CAuthSetting

		Public Shared Function IsEdited(ByVal objAuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting) As Boolean
			Return objAuthSetting.IsEdited
		End Function

		Public Shared Function IsError(ByVal objAuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting) As Boolean
			Return objAuthSetting.IsError
		End Function

		'ユーザーとトラックかどうか.
		Public Shared Function IsUserAuthAndTrack(ByVal objAuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting) As Boolean

			' Only the UserAuthAndTrack mode gives True; every other mode gives False.
			Select Case objAuthSetting.SimpleAuthenticateMode
				Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
					Return True
			End Select

			Return False
		End Function

		Public Shared Function Validator(ByVal objAuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting, _
										ByVal objSecurity As CSecurity, _
										ByRef strErrorResource As String, _
										ByRef strSecurityErrorResourceList As String(), _
										ByRef objSecurityErrorItemList As AUTH_SETTING()
										) As Boolean

			strErrorResource = ""
			' When the rule check fails, strErrorResource gets the message and the security check
			' is skipped. When only the security check fails, strErrorResource stays empty and the
			' messages are in strSecurityErrorResourceList instead.
			If Not Define.Validater.Execute(objAuthSetting) Then  '入力チェック
				strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
				Return False
			End If

			If Not SecurityValidator(objAuthSetting, _
										objSecurity, _
										strSecurityErrorResourceList, _
										objSecurityErrorItemList) Then
				objAuthSetting.EditFlag = CEnumDefine.EEditFlag.OnError
				Return False
			End If

			Return True
		End Function
		'制限動作のアイテムを返す
		Public Shared Function GetLimitActionItemList() As ArrayList
			Dim lstItems As ArrayList
			lstItems = New ArrayList

			With lstItems
				.Add(New CComboBoxListItem("Passing", CResource.GetResource("LimitAction_Passing")))
				.Add(New CComboBoxListItem("NoPassing", CResource.GetResource("LimitAction_NoPassing")))
			End With

			Return lstItems
		End Function
		'認証タイプのアイテムを返す
		Public Shared Function GetAuthTypeItemList() As ArrayList
			Dim lstItems As ArrayList
			lstItems = New ArrayList

			With lstItems
				.Add(New CComboBoxListItem("Device", CResource.GetResource("AuthType_Device")))
				.Add(New CComboBoxListItem("Server", CResource.GetResource("AuthType_Server")))
			End With

			Return lstItems
		End Function
		'サーバータイプのアイテムを返す
		Public Shared Function GetServerTypeItemList() As ArrayList
			Dim lstItems As ArrayList
			lstItems = New ArrayList

			With lstItems
				.Add(New CComboBoxListItem("ActiveDirectory", CResource.GetResource("ServerType_ActiveDirectory")))
				.Add(New CComboBoxListItem("Ntlm", CResource.GetResource("ServerType_Ntlm")))
				.Add(New CComboBoxListItem("Nds", CResource.GetResource("ServerType_Nds")))
			End With

			Return lstItems
		End Function

		Public Shared Function SecurityValidator(ByVal objAuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting, _
										ByVal objSecurity As CSecurity, _
										ByRef strErrorResource As String(), _
										ByRef objErrorItem As AUTH_SETTING()) As Boolean
			'セキュリティレベルが高でない場合
			If Not objSecurity.IsSerurityLevelHigh Then
				Return True
			End If
			Dim intError As Integer
			intError = 0

			'一般認証なしのダイレクト印刷を許可する ON
			If objAuthSetting.CommonMode.IsNoAuthPrintOn Then

				' Each violation grows both arrays to intError + 1 elements with ReDim Preserve,
				' keeping objErrorItem(i) and strErrorResource(i) paired. With all three
				' conditions on, both arrays end with three entries in the order no-auth print,
				' user list, public user.
				ReDim Preserve objErrorItem(intError)
				ReDim Preserve strErrorResource(intError)

				objErrorItem(intError) = AUTH_SETTING.CommonMode_NoAuthPrintOn
				strErrorResource(intError) = "Error_SecurityMode_BanNoAuthPrint"
				intError += 1
			End If
			'本体登録ユーザーリスト禁止の設定条件
			'・ユーザーリスト項目を使用する ON
			If objAuthSetting.AuthMode.IsListOn Then

				ReDim Preserve objErrorItem(intError)
				ReDim Preserve strErrorResource(intError)


				objErrorItem(intError) = AUTH_SETTING.AuthMode_ListOn
				strErrorResource(intError) = "Error_SecurityMode_BanUserListOn"
				intError += 1

			End If
			'パブリックユーザー禁止の設定条件
			'認証タイプがパブリックユーザー
			If objAuthSetting.AuthMode.IsPublicUser Then

				ReDim Preserve objErrorItem(intError)
				ReDim Preserve strErrorResource(intError)

				objErrorItem(intError) = AUTH_SETTING.AuthMode_PublicUser
				strErrorResource(intError) = "Error_SecurityMode_BanPublicUser"
				intError += 1

			End If

			If intError > 0 Then
				Return False
			Else
				Return True
			End If
		End Function

		Public Shared Sub UpdateSmbData(ByVal oAuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting)
			'NTLMドメイン
			'全角英数字を半角大文字に変換
			oAuthSetting.AuthMode.ServerSetting.NtlmDomain = CStringUtil.ConvertToUpper(oAuthSetting.AuthMode.ServerSetting.NtlmDomain)
		End Sub

		Public Shared Function IsEditedServerSetting(ByVal objServerSetting As Parameter.CServerSetting) As Boolean
			' Unlike CAuthServerSetting.IsEdited, this does not look at DefaultServerModifyFlag,
			' and Or evaluates both operands, so both properties are read on every call.
			Return objServerSetting.AuthenticationServerInfoList.IsEdited Or objServerSetting.FunctionLimit.IsModified
		End Function

		Public Shared Function IsErrorServerSetting(ByVal objServerSetting As Parameter.CServerSetting) As Boolean
			Return objServerSetting.AuthenticationServerInfoList.IsError
		End Function

		''' <summary>
		''' Compares the target sections in turn and returns True at the first difference.
		''' PublicUserSetting is compared only when the target's AuthMode is public user, so
		''' differences there count only in that mode.
		''' </summary>
		Public Shared Function DoChangeAuthSetting(ByVal objTargetAuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting, ByVal objOriginalAuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting) As Boolean

			With objTargetAuthSetting
				'共通モードを比較
				If Not .CommonMode.Equals(objOriginalAuthSetting.CommonMode) Then Return True
				'認証モードを比較
				If Not .AuthMode.Equals(objOriginalAuthSetting.AuthMode) Then Return True
				'トラックモードを比較
				If Not .TrackMode.Equals(objOriginalAuthSetting.TrackMode) Then Return True
				'ユーザーとトラック認証を比較
				If Not .UserAndTrack.Equals(objOriginalAuthSetting.UserAndTrack) Then Return True

				If .AuthMode.IsPublicUser Then
					If Not .PublicUserSetting.Equals(objOriginalAuthSetting.PublicUserSetting) Then Return True
				End If
			End With

			Return False
		End Function

		Public Shared Function GetUserAndTrackColorManageItemList() As ArrayList
			Dim list As ArrayList
			list = New ArrayList

			With list
				.Add(New CComboBoxListItem("Color", CResource.GetResource("ColorManageColor")))
				.Add(New CComboBoxListItem("Black", CResource.GetResource("ColorManageBlack")))
			End With

			Return list
		End Function
		''' <summary>
		''' HDD搭載の有無に応じて初期表示データを設定する
		''' </summary>
		''' <param name="objAuthentication">認証データ</param>
		''' <param name="bHddInstalled">HDD搭載有無</param>
		''' <remarks>SS#814</remarks>
		Public Shared Sub UpdateAuthSettingForHdd(ByVal objAuthentication As DataObjectV41.Device.CAuthentication, ByVal bHddInstalled As Boolean)
			' With an HDD installed the stored values are left untouched.
			If bHddInstalled Then Return
			Dim oAuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting = objAuthentication.AuthSetting
			Dim iAssignedAuthUser As Integer
			' The parse acts as a guard: a non-numeric AssignedAuthUser ends the method with no
			' change, which keeps the later Integer.Parse of the same value from throwing.
			Try
				iAssignedAuthUser = Integer.Parse(oAuthSetting.AuthMode.AssignedAuthUser)
			Catch ex As Exception
				Return
			End Try
			If oAuthSetting.SimpleAuthenticateMode = DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
				' The stored count is divided by ten and rounded to the nearest integer with 0.05
				' added. For example, "1000" gives 100.05, then 100, and "5" gives 0.55, then 1.
				oAuthSetting.AuthMode.AssignedAuthUser = Convert.ToInt32(Integer.Parse(oAuthSetting.AuthMode.AssignedAuthUser) / 10.0 + 0.05).ToString()
				' For MaxEntry "100" the scaled value is kept within 1 to 99: 0 becomes 1 and 100
				' becomes 99, so a stored "1000" ends as "99".
				If objAuthentication.AuthCapability.MaxEntry.Equals("100") Then
					If "0".Equals(oAuthSetting.AuthMode.AssignedAuthUser) Then
						oAuthSetting.AuthMode.AssignedAuthUser = "1"
					ElseIf "100".Equals(oAuthSetting.AuthMode.AssignedAuthUser) Then
						'100会員の認証台数を99に設定する
						oAuthSetting.AuthMode.AssignedAuthUser = "99"
					End If
				Else
					Dim iMaxUser As Integer = Integer.Parse(objAuthentication.AuthCapability.MaxEntry)
					Dim iMemberCount As Integer = Integer.Parse(oAuthSetting.AuthMode.AssignedAuthUser)
					' Otherwise the scaled value is taken as a share of 100 and converted to
					' MaxEntry units. With MaxEntry "1000" and a scaled 50, 1000 / 100 * 50 = 500.
					' A result of 0 becomes 1, and a result of exactly MaxEntry becomes MaxEntry
					' minus 1.
					Dim iResult As Integer = CInt(iMaxUser / 100 * iMemberCount)
					oAuthSetting.AuthMode.AssignedAuthUser = CStr(iResult)
					If "0".Equals(oAuthSetting.AuthMode.AssignedAuthUser) Then
						oAuthSetting.AuthMode.AssignedAuthUser = "1"
					ElseIf objAuthentication.AuthCapability.MaxEntry.Equals(oAuthSetting.AuthMode.AssignedAuthUser) Then
						oAuthSetting.AuthMode.AssignedAuthUser = CStr(Integer.Parse(objAuthentication.AuthCapability.MaxEntry) - 1)
					End If
				End If

			End If

			' This runs for every mode: the two track-only modes get "0", UserAuth gets the full
			' MaxEntry, and UserAuthAndTrack keeps the value computed above. Any other mode keeps
			' its stored value.
			Select Case oAuthSetting.SimpleAuthenticateMode
				Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount, DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
					oAuthSetting.AuthMode.AssignedAuthUser = "0"
				Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
					oAuthSetting.AuthMode.AssignedAuthUser = objAuthentication.AuthCapability.MaxEntry
			End Select
		End Sub
	End Class
End Namespace
