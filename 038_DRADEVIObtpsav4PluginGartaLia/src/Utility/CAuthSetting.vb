' Helpers for the authentication settings screen: flag queries on a UserAuth.CAuthSetting,
' two-stage validation, change detection, a conversion of the assigned user count for devices
' without a hard disk, and builders for combo box item lists. Validator runs Validater.Execute
' first and only then SecurityValidator, which applies high-security restrictions and reports each
' violation in two parallel arrays of resource keys and AUTH_SETTING items. DoChangeAuthSetting
' compares an edited setting with its original one section at a time. UpdateAuthSettingForHdd
' rewrites AssignedAuthUser in place according to the simple authentication mode. Each Get...List
' method builds a new ArrayList of CComboBoxListItem pairs: the stored value string, then
' localized text from CResource.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Constant.Fixed
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common

Namespace Utility
	''' <summary>
	''' Every member is Shared and works only on the objects passed in. This class has the same name
	''' as the data class, so its parameters name that type as UserAuth.CAuthSetting.
	''' </summary>
	Public Class CAuthSetting
		''' <summary>
		''' 認証データ（ パスワード含む ）の編集フラグ
		''' </summary>
		Public Shared Function IsEdited(ByVal objAuthSetting As UserAuth.CAuthSetting) As Boolean
			Return objAuthSetting.IsEdited
		End Function

		''' <summary>
		''' 認証データ（ パスワード含む ）の不整合フラグ
		''' </summary>
		Public Shared Function IsError(ByVal objAuthSetting As UserAuth.CAuthSetting) As Boolean
			Return objAuthSetting.IsError
		End Function

		''' <summary>
		''' デバイス認証モードがUserAndTrackの場合 True
		''' </summary>
		Public Shared Function IsUserAuthAndTrack(ByVal objAuthSetting As UserAuth.CAuthSetting) As Boolean
			' Only the UserAuthAndTrack simple mode gives True; UserAuth, TrackAccount, None and
			' any other value fall to Case Else.
			Select Case objAuthSetting.SimpleAuthenticateMode
				Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>
		''' 認証設定のバリデートを行います。（AP単独で行う整合性チェック）
		''' </summary>
		''' <param name="objAuthSetting">チェック対象の認証設定情報</param>
		''' <param name="objSecurity">Security設定（整合性チェックで使用する）</param>
		''' <param name="strErrorResource">エラーがある場合のリソース文字列</param>
		''' <param name="strSecurityErrorResourceList">セキュリティーエラーがある場合のリソース文字列リスト</param>
		''' <param name="objSecurityErrorItemList">セキュリティーエラーの項目リスト</param>
		''' <returns>TRUE:整合性OK  FALSE:整合性NG </returns>
		''' <remarks>認証の文字長と禁則チェック SecurityLevelチェック</remarks>
		''' <history>
		''' 	2010/10/07　新規作成
		''' </history>
        Public Shared Function Validator(ByVal objAuthSetting As UserAuth.CAuthSetting, _
               ByVal objSecurity As CSecurity, _
               ByRef strErrorResource As String, _
               ByRef strSecurityErrorResourceList As String(), _
               ByRef objSecurityErrorItemList As AUTH_SETTING()) As Boolean
            ' This is cleared first, so a caller sees an empty string whenever the first stage
            ' passes, including when the later security check fails.
            strErrorResource = ""
            ' First stage: the shared Validater checks the setting. On failure, its error status
            ' and format pattern become one resource string and the security check is skipped, so
            ' the two security arrays stay as the caller passed them.
            If Not Validater.Execute(objAuthSetting) Then
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False
            End If
            ' The second stage runs only after the first passes. A security violation sets
            ' EditFlag to Modified before returning False. The violations come back only through
            ' the two arrays, and strErrorResource stays empty.
            If Not SecurityValidator(objAuthSetting, objSecurity, strSecurityErrorResourceList, objSecurityErrorItemList) Then
                objAuthSetting.EditFlag = CEnumDefine.EEditFlag.Modified
                Return False
            End If
            Return True
        End Function

		''' <summary>
		''' 制限時アクションの項目リストを返す。
		''' </summary>
		''' <returns>制限時アクションのリスト</returns>
		''' <history>
		'''   2010/04/19　新規作成
		''' </history>
		Public Shared Function GetLimitActionItemList() As ArrayList
			' Items appear in the combo box in the order they are added. The first argument of
			' each item is the stored value and the second is the localized display text.
			Dim lstLimitAction As ArrayList = New ArrayList
			With lstLimitAction
				'---------------------------------------------------------------------------------
				'　通過
				'---------------------------------------------------------------------------------
				.Add(New CComboBoxListItem("Passing", CResource.GetResource("LimitAction_Passing")))
				'---------------------------------------------------------------------------------
				'　不通過
				'---------------------------------------------------------------------------------
				.Add(New CComboBoxListItem("NoPassing", CResource.GetResource("LimitAction_NoPassing")))
			End With
			Return lstLimitAction
		End Function

		''' <summary>
		''' 上書きリスト更新方式の項目リストを返す。
		''' </summary>
		''' <returns>上書きリスト更新方式のリスト</returns>
		''' <history>
		''' Log No.1206 対応　[2011/01/30]
		''' </history>
        Public Shared Function GetAuthTypeItemList() As ArrayList
            ' Gives two choices, Device then Server, in a new list built on every call.
            Dim lstAuthType As ArrayList = New ArrayList

            With lstAuthType
                .Add(New CComboBoxListItem("Device", CResource.GetResource("AuthType_Device")))
                .Add(New CComboBoxListItem("Server", CResource.GetResource("AuthType_Server")))
            End With

            Return lstAuthType
        End Function

        ''' <summary>
        ''' サーバータイプの項目リストを返す。
        ''' </summary>
        ''' <returns>サーバータイプのリスト</returns>
        ''' <history>
        ''' Log No.1206 対応　[2011/01/30]
        ''' </history>
        Public Shared Function GetServerTypeItemList() As ArrayList
            ' Gives three entries in fixed order: ActiveDirectory, Ntlm, Nds. The values are plain
            ' strings, not enum members, so any code that compares the selected value must use the
            ' same spelling.
            Dim serverTypeList As ArrayList = New ArrayList

            With serverTypeList
                .Add(New CComboBoxListItem("ActiveDirectory", CResource.GetResource("ServerType_ActiveDirectory")))
                .Add(New CComboBoxListItem("Ntlm", CResource.GetResource("ServerType_Ntlm")))
                .Add(New CComboBoxListItem("Nds", CResource.GetResource("ServerType_Nds")))
            End With

            Return serverTypeList
        End Function

		''' <summary>
		''' 整合性チェックを行います。
		''' </summary>
		''' <param name="objAuthSetting">チェック対象の認証設定情報</param>
		''' <param name="objSecurity">Security設定（整合性チェックで使用する）</param>
		''' <param name="strErrorResource">エラーがある場合のリソース文字列</param>
		''' <returns>TRUE:整合性OK  FALSE:整合性NG </returns>
		''' <remarks>SecurityLevelチェック</remarks>
		''' <history>
		''' 	2010/10/15　新規作成
		''' Log No.3234対応　[2011/08/16]
		'''　Log No.3298対応　[2011/09/12]
		''' </history>
		Public Shared Function SecurityValidator(ByVal objAuthSetting As UserAuth.CAuthSetting, _
			ByVal objSecurity As CSecurity, _
			ByRef strErrorResource As String(), _
			ByRef objErrorItem As AUTH_SETTING()) As Boolean

			'セキュリティーレベルチェック
            If Not objSecurity.IsSerurityLevelHigh Then Return True

			' When security isn't high, nothing is checked and the arrays are not touched. cnt is
			' the next free index in both output arrays. Each violation grows both arrays with
			' ReDim Preserve to cnt and fills that index, so the arrays stay parallel and in check
			' order. Example: with NoAuthPrint and PublicUser both on, index 0 holds
			' CommonMode_NoAuthPrintOn and Error_SecurityMode_BanNoAuthPrint, and index 1 holds
			' AuthMode_PublicUser and Error_SecurityMode_BanPublicUser.
			Dim cnt As Integer = 0

			'Log No.3234対応　[2011/08/16]
			'-----------------------------------------------------------------------------------------------------------
			'　高セキュリティー動作中に認証後印刷のNoAuth印刷はOFFに設定できない
			'-----------------------------------------------------------------------------------------------------------
			If objAuthSetting.CommonMode.IsNoAuthPrintOn Then
				' The first ReDim Preserve also cuts any longer array the caller passed in down to
				' one element. So once a violation is found, each array ends with exactly one
				' entry per violation.
				ReDim Preserve objErrorItem(cnt)
				ReDim Preserve strErrorResource(cnt)
				objErrorItem(cnt) = AUTH_SETTING.CommonMode_NoAuthPrintOn
				' Stores the resource key itself, not localized text.
				strErrorResource(cnt) = "Error_SecurityMode_BanNoAuthPrint"
				cnt += 1
			End If
			'-----------------------------------------------------------------------------------------------------------


			'Log No.3298対応　[2011/09/12]
			'-----------------------------------------------------------------------------------------------------------
			'　高セキュリティー動作中に認証リストのON設定はできない
			'-----------------------------------------------------------------------------------------------------------
			If objAuthSetting.AuthMode.IsListOn Then
				ReDim Preserve objErrorItem(cnt)
				ReDim Preserve strErrorResource(cnt)
				objErrorItem(cnt) = AUTH_SETTING.AuthMode_ListOn
				strErrorResource(cnt) = "Error_SecurityMode_BanUserListOn"
				cnt += 1
			End If
			'-----------------------------------------------------------------------------------------------------------

			'Log No.3306対応　[2011/09/13]
			'-----------------------------------------------------------------------------------------------------------
			'　高セキュリティー動作中に認証時パブリックユーザーONはできない
			'-----------------------------------------------------------------------------------------------------------
			If objAuthSetting.AuthMode.IsPublicUser Then
				ReDim Preserve objErrorItem(cnt)
				ReDim Preserve strErrorResource(cnt)
				objErrorItem(cnt) = AUTH_SETTING.AuthMode_PublicUser
				strErrorResource(cnt) = "Error_SecurityMode_BanPublicUser"
				cnt += 1
			End If
			'-----------------------------------------------------------------------------------------------------------

			If cnt > 0 Then
				Return False
			End If

			Return True
        End Function

        ''' <summary>
        ''' NTLMドメインを大文字に変換
        ''' </summary>
        ''' <param name="oAuthSetting"></param>
        Public Shared Sub UpdateSmbData(ByVal oAuthSetting As UserAuth.CAuthSetting)
            ' Rewrites the NTLM domain in place on the passed setting; nothing else in it changes.
            oAuthSetting.AuthMode.ServerSetting.NtlmDomain = CStringUtil.ConvertToUpper(oAuthSetting.AuthMode.ServerSetting.NtlmDomain)
        End Sub

        ''' <summary>
        ''' サーバー認証設定の情報が編集されているかどうか
        ''' </summary>
        ''' <param name="objServerSetting">サーバー認証設定の情報</param>
        ''' <returns>編集されている場合True 未編集の場合False</returns>
        ''' <history>
        ''' 2010/04/07　新規作成
        ''' </history>
        Public Shared Function IsEditedServerSetting(objServerSetting As CServerSetting) As Boolean
            ' Or, not OrElse, so both properties are always read. The result is True if either the
            ' server info list or the function limit changed, while IsErrorServerSetting looks
            ' only at the server info list.
            Return _
                objServerSetting.AuthenticationServerInfoList.IsEdited Or _
                objServerSetting.FunctionLimit.IsModified
        End Function

        ''' <summary>
        ''' サーバー認証設定の情報のバリデートエラーがあるかどうか
        ''' </summary>
        ''' <param name="objServerSetting">サーバー認証設定の情報</param>
        ''' <returns>バリデートエラーがある場合True なければFalse</returns>
        ''' <history>
        ''' 2010/04/07　新規作成
        ''' </history>
        Public Shared Function IsErrorServerSetting(objServerSetting As CServerSetting) As Boolean
            Return objServerSetting.AuthenticationServerInfoList.IsError
        End Function

		''' <summary>
		'''　認証設定の変更をトラックするために変更前後の認証設定をとる
		''' </summary>
		''' <param name="objTargetAuthSetting"></param>
		''' <param name="objOriginalAuthSetting"></param>
		''' <returns>True：変更あり False：変更なし </returns>
		''' <history>
		''' Log No.3111 対応　[2011/07/04]
		''' </history>
        Public Shared Function DoChangeAuthSetting(ByVal objTargetAuthSetting As UserAuth.CAuthSetting, _
           ByVal objOriginalAuthSetting As UserAuth.CAuthSetting) As Boolean

            ' Sections are compared in a fixed order, and the first unequal one returns True, so
            ' later comparisons are skipped. What counts as equal is whatever each section's
            ' Equals defines.
            With objTargetAuthSetting
                'コモンモード
                If Not .CommonMode.Equals(objOriginalAuthSetting.CommonMode) Then
                    Return True
                End If

                '認証データ
                If Not .AuthMode.Equals(objOriginalAuthSetting.AuthMode) Then
                    Return True
                End If

                'トラックデータ
                If Not .TrackMode.Equals(objOriginalAuthSetting.TrackMode) Then
                    Return True
                End If

                'ユーザーAndトラック認証
                If Not .UserAndTrack.Equals(objOriginalAuthSetting.UserAndTrack) Then
                    Return True
                End If

                '認証後印刷
                If Not .AuthAndPrintSetting.Equals(objOriginalAuthSetting.AuthAndPrintSetting) Then
                    Return True
                End If

                'パブリックユーザー設定
                If .AuthMode.IsPublicUser Then
                    If Not .PublicUserSetting.Equals(objOriginalAuthSetting.PublicUserSetting) Then
                        Return True
                    End If
                End If

            End With

            ' Reached only when every compared section matched.
            Return False
        End Function

		''' <summary>
		''' ＰＷカラー管理の項目リストを返す。
		''' </summary>
		''' <returns>PWカラー管理のリスト</returns>
		''' <history>
		'''   2010/04/15　新規作成
		''' </history>
		Public Shared Function GetUserAndTrackColorManageItemList() As ArrayList
			' Color comes first, then Black, which is the value stored for monochrome.
			Dim lstUserAndTrackColorManage As ArrayList = New ArrayList
			With lstUserAndTrackColorManage
				'---------------------------------------------------------------------------------
				'　カラー
				'---------------------------------------------------------------------------------
                .Add(New CComboBoxListItem("Color", CResource.GetResource("ColorManageColor")))
				'---------------------------------------------------------------------------------
				'　モノクロ
				'---------------------------------------------------------------------------------
				.Add(New CComboBoxListItem("Black", CResource.GetResource("ColorManageBlack")))
			End With
			Return lstUserAndTrackColorManage
		End Function

		''' <summary>
		''' AuthCapabilityにMAX_HDDの情報がなかった場合、AuthSettingをMAX_HDDなしのAuthSettingに変換する
		''' </summary>
		''' <param name="objAuthentication">オブジェクト</param>
		''' <param name="bHddInstalled">HDDが実装されているか</param>
		''' <remarks></remarks>
		''' <history>
		''' Log No.2655対応 [2011/04/12]
		''' </history>
		Public Shared Sub UpdateAuthSettingForHdd(ByVal objAuthentication As CAuthentication, ByVal bHddInstalled As Boolean)

			' Nothing changes on a device with a hard disk; the conversion below runs only when
			' bHddInstalled is False.
			If bHddInstalled Then
				Exit Sub
			End If

			Dim oldMaxHdd As Integer
			Dim newAuthUser As Integer
			Dim oldMaxUser As Integer
			Dim newAuthUserPercent As Integer

			With objAuthentication.AuthSetting

				'取得した変換前の値（無制限以外）
				Try
					' This parse only checks that AssignedAuthUser is an integer. If it isn't, for
					' example when it is blank or non-numeric, the method returns with the setting
					' untouched.
					oldMaxHdd = Integer.Parse(.AuthMode.AssignedAuthUser)
				Catch ex As Exception
					'値が取得できない場合は戻る
					Exit Sub
				End Try

				' In UserAuthAndTrack mode the value is divided by 10 and given a 0.05 bias before
				' Convert.ToInt32, which rounds half to even. So 555 gives 55.55 and then 56, 5
				' gives 0.55 and then 1, and 4 gives 0.45 and then 0, which the checks below raise
				' to 1.
				If .SimpleAuthenticateMode = UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
					.AuthMode.AssignedAuthUser = Convert.ToInt32(Integer.Parse(.AuthMode.AssignedAuthUser) / 10.0 + 0.05).ToString

					' When MaxEntry is exactly the string 100, the scaled number is kept as the
					' count and clamped to 1 through 99. For example, 1000 scales to 100 and
					' becomes 99.
					If objAuthentication.AuthCapability.MaxEntry.Equals("100") Then
						If "0".Equals(.AuthMode.AssignedAuthUser) Then
							.AuthMode.AssignedAuthUser = "1"
						ElseIf "100".Equals(.AuthMode.AssignedAuthUser) Then
							.AuthMode.AssignedAuthUser = "99"
						End If
					Else

						'搭載ユーザー画面で割り当てた数値を算出する
						oldMaxUser = Integer.Parse(objAuthentication.AuthCapability.MaxEntry)
						' Otherwise the scaled number is used as a percentage of MaxEntry. With
						' MaxEntry 1000 and 25, 1000 / 100 * 25 gives 250.0, and CInt rounds the
						' Double result half to even.
						newAuthUserPercent = Integer.Parse(.AuthMode.AssignedAuthUser)
						newAuthUser = CInt(oldMaxUser / 100 * newAuthUserPercent)
						' Assigning the Integer to the String property relies on implicit
						' conversion, so the string comparisons below see its decimal text.
						.AuthMode.AssignedAuthUser = newAuthUser

						' Clamps the result to 1 through MaxEntry - 1. A zero becomes 1, and a
						' value equal to MaxEntry, such as 1000 of 1000 at 100 percent, becomes
						' 999.
						If "0".Equals(.AuthMode.AssignedAuthUser) Then
							.AuthMode.AssignedAuthUser = "1"
						ElseIf objAuthentication.AuthCapability.MaxEntry.Equals(.AuthMode.AssignedAuthUser) Then
							.AuthMode.AssignedAuthUser = Integer.Parse(objAuthentication.AuthCapability.MaxEntry) - 1
						End If
					End If
				End If

				'AuthSettingのSimpleAuthenticateMode値による処理
				Select Case .SimpleAuthenticateMode
					' This runs for every mode after the scaling above. TrackAccount and None
					' force 0 users, and UserAuth takes the full MaxEntry. UserAuthAndTrack has no
					' case here, so it keeps the scaled value.
					Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount, UserAuth.CAuthSetting.EAuthModeSimple.None
						.AuthMode.AssignedAuthUser = "0"

					Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
						.AuthMode.AssignedAuthUser = objAuthentication.AuthCapability.MaxEntry

				End Select

			End With
		End Sub

		''' <summary>
		''' パブリックユーザージョブの項目リストを返す。
		''' </summary>
		''' <returns>パブリックユーザージョブのリスト</returns>
		''' <history>
		'''  2010/06/17　新規作成
		''' </history>
		Public Shared Function GetPublicUserJobList() As ArrayList
			Dim lstPublicUserJob As ArrayList = New ArrayList
			With lstPublicUserJob
				'---------------------------------------------------------------------------------
				'　印刷
				'---------------------------------------------------------------------------------
                .Add(New CComboBoxListItem("Print", CResource.GetResource("PublicUserJob_Print")))
				'---------------------------------------------------------------------------------
				'　ボックス保存のみ
				'---------------------------------------------------------------------------------
                .Add(New CComboBoxListItem("Store", CResource.GetResource("PublicUserJob_Store")))
			End With
			Return lstPublicUserJob
		End Function

		''' <summary>
		''' 認証後印刷リストの項目リストを返す。
		''' </summary>
		''' <returns>認証後印刷リストのリスト</returns>
		''' <history>
		'''  2010/06/17　新規作成
		''' </history>
		Public Shared Function GetAuthAndPrintActionList() As ArrayList
			Dim lstAuthAndPrintAction As ArrayList = New ArrayList
			With lstAuthAndPrintAction
				'---------------------------------------------------------------------------------
				'　1括
				'---------------------------------------------------------------------------------
                .Add(New CComboBoxListItem("All", CResource.GetResource("AuthAndPrintAction_All")))
				'---------------------------------------------------------------------------------
				'　個別選択
				'---------------------------------------------------------------------------------
                .Add(New CComboBoxListItem("Single", CResource.GetResource("AuthAndPrintAction_Single")))
			End With
			Return lstAuthAndPrintAction
		End Function


        '----Log No.3418 対応　[2011/11/09]----
        ''' <summary>
        ''' 認証時初期表示アクションの項目リストを返す。
        ''' </summary>
        ''' <returns>認証時初期表示アクションのリスト</returns>
        ''' <history>
        '''  2011/11/07　新規作成
        ''' </history>
        Public Shared Function GetAuthDefaultActionList() As ArrayList
            ' Three default actions, in this order: PrintStart, PrintAndMainDisplay, MainDisplay.
            ' Their display text uses AuthAndPrintAction resource keys.
            Dim lstAuthDefaultAction As ArrayList = New ArrayList

            With lstAuthDefaultAction
                '---------------------------------------------------------------------------------
                '　印刷開始
                '---------------------------------------------------------------------------------
                .Add(New CComboBoxListItem("PrintStart", CResource.GetResource("AuthAndPrintAction_PrintStart")))
                '---------------------------------------------------------------------------------
                '　印刷開始＋本体表示
                '---------------------------------------------------------------------------------
                .Add(New CComboBoxListItem("PrintAndMainDisplay", CResource.GetResource("AuthAndPrintAction_PrintAndMainDisplay")))

                '---------------------------------------------------------------------------------
                '　本体表示
                '---------------------------------------------------------------------------------
                .Add(New CComboBoxListItem("MainDisplay", CResource.GetResource("AuthAndPrintAction_MainDisplay")))
            End With
            Return lstAuthDefaultAction
        End Function
        '----[EOF]----


		''' <summary>
		''' 手入力許可のコンボボックスの項目リストを返します。
		''' </summary>
		''' <param name="blnMultiEdit">マルチ編集時Trueを指定</param>
		''' <returns>手入力許可コンボボックスの項目リスト</returns>
		''' <history>
		''' Log No.2851 対応　[2011/06/02]
		''' </history>
		Public Shared Function GetAddressManualInputList(ByVal blnMultiEdit As Boolean) As ArrayList
			'---------------------------------------------------------------------------------
			'手入力許可
			'---------------------------------------------------------------------------------
			Dim idxALPermission As ArrayList = New ArrayList

			With idxALPermission
				'マルチ編集用に空項目を設定
				If blnMultiEdit = True Then
					' In multi-edit mode an empty value and empty text lead the list, so On,
					' FaxOnly and Off each sit one index higher than in single edit.
					.Add(New CComboBoxListItem("", ""))
				End If
				'---------------------------------------------------------------------------------
				'　許可
				'---------------------------------------------------------------------------------
				.Add(New CComboBoxListItem("On", CResource.GetResource("Permission")))

				'---------------------------------------------------------------------------------
				'　FAX時のみ
				'---------------------------------------------------------------------------------
				.Add(New CComboBoxListItem("FaxOnly", CResource.GetResource("FaxOnly")))

				'---------------------------------------------------------------------------------
				'　禁止
				'---------------------------------------------------------------------------------
				.Add(New CComboBoxListItem("Off", CResource.GetResource("Prohibition")))
			End With

			Return idxALPermission
		End Function

	End Class
End Namespace
