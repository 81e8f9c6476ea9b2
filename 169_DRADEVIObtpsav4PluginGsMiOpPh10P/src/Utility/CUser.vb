' Shared helpers for a device's user-authentication list: they validate user records, count
' entries, define the list-view columns, and prepare copied or pasted users. Validator is the core
' check. ImportDataValidator and both AllValidator overloads walk a CUserInfoCollection, normalize
' limits with InitLimitValue, and call Validator with each record's position so the record is left
' out of its own duplicate searches. Results come back through the record's EditFlag, the shared
' Define.Validater error item and a resource key string, not through exceptions. The paste and
' copy paths (GetPasteEnableData with PasteItem, and AuthUser) rebuild or reset records against
' the target device's track list, card settings and authentication mode before adding them to a
' collection.
#Region " Imports "
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl.CListView
Imports System.Windows.Forms
#End Region



Namespace Utility

	''' <summary>
	''' Every member is Shared and the class keeps no mutable fields of its own, but Validator and
	''' its callers write to the shared Define.Validater error fields, so a later failure overwrites
	''' what an earlier one recorded there.
	''' </summary>
	Public Class CUser

		''' <summary>
		''' Subitem indexes of the user list view; CreateListColumns passes a subset of them to
		''' CListColumn together with header text, width and alignment.
		''' </summary>
		Public Const SUBITEM_EDIT_MODE As Integer = 0
		Public Const SUBITEM_NAME As Integer = 1
		Public Const SUBITEM_ADDRESS As Integer = 2
		Public Const SUBITEM_PRINT_ENABLED As Integer = 3
		Public Const SUBITEM_ENABLED_COLOR_PRINT As Integer = 4
		Public Const SUBITEM_ENABLED_BW_PRINT As Integer = 5
		Public Const SUBITEM_ENABLED_COPY As Integer = 6
		Public Const SUBITEM_ENABLED_SCAN As Integer = 7
		Public Const SUBITEM_ENABLED_FAX As Integer = 8
		Public Const SUBITEM_ENABLED_BOX As Integer = 9
		Public Const SUBITEM_ENABLED_PRINT As Integer = 10
		Public Const SUBITEM_ENABLED_PRINT_SEND As Integer = 11
		Public Const SUBITEM_ENABLED_BW_SEND As Integer = 12
		Public Const SUBITEM_TOTAL_LIMIT As Integer = 13
		Public Const SUBITEM_COLOR_LIMIT_MANAGE As Integer = 14
		Public Const SUBITEM_BW_LIMIT_MANAGE As Integer = 15
		Public Const SUBITEM_BOX_LIMIT_MANAGE As Integer = 16
		Public Const SUBITEM_SCANTOUSB_LIMIT_MANAGE As Integer = 17
		Public Const SUBITEM_ADDRESSMANUALINPUT_MANAGE As Integer = 18

#Region " Methods "
		''' <summary>
		''' ユーザデータのバリデートチェック
		''' </summary>
		''' <param name="objUserInfo"></param>
		''' <param name="objSecurity"></param>
		''' <param name="objAuthSetting"></param>
		''' <param name="intListIndex"></param>
		''' <param name="objUserCollection"></param>
		''' <param name="objTrackCollection"></param>
		''' <param name="blnDoTrackSetting"></param>
		''' <param name="strErrorResource"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function Validator(ByRef objUserInfo As DataObjectV345.Device.UserAuth.CUserInfo, _
										 ByVal objSecurity As DataObjectV345.Device.AdminSetting.Permanent.CSecurity, _
										 ByVal objAuthSetting As DataObjectV345.Device.UserAuth.CAuthSetting, _
										 ByVal intListIndex As Integer, _
										 ByVal objUserCollection As DataObjectV345.Device.UserAuth.CUserInfoCollection, _
										 ByVal objTrackCollection As DataObjectV345.Device.UserAuth.CTrackInfoCollection, _
										 ByVal blnDoTrackSetting As Boolean, _
										 ByRef strErrorResource As String, _
										 ByVal objDeviceInfo As DataObjectV345.Device.AdminSetting.Permanent.CAuthDeviceSetting) As Boolean

			' Cleared first so that a True result always leaves an empty resource key; each
			' failure path sets its own key before returning False.
			strErrorResource = ""

			'１－－－
			'バリデート処理の実行
			'１－－－
			If Define.Validater.Execute(objUserInfo.AuthUserSetting) = False Then
				objUserInfo.EditFlag = CEnumDefine.EEditFlag.OnError
				strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
				Return False
			End If
			'２－－－
			'セキュリティ設定からパスワードユーチェック
			' Pa2010-WEBsv
			'２－－－
			If objAuthSetting.AuthMode.IsAuthTypeServer = False AndAlso SecurityValidator(objUserInfo, objSecurity) = False Then
				Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.[Password]
				objUserInfo.EditFlag = CEnumDefine.EEditFlag.OnError
				strErrorResource = "Error_PasswordAgreement"
				Return False
			End If
			'３－－－
			'トラック名の選択値チェック
			'３－－－
			If blnDoTrackSetting = True Then
				With objUserInfo.AuthUserSetting
					If .TrackName <> "" Then
						Dim blnFindt As Boolean = False
						For Each objTrackInfo As DataObjectV345.Device.UserAuth.CTrackInfo In objTrackCollection
							If .TrackName = objTrackInfo.TrackSetting.TrackName Then
								blnFindt = True
								Exit For
							End If
						Next
						If blnFindt = False Then
							objUserInfo.EditFlag = CEnumDefine.EEditFlag.OnError
							strErrorResource = "ValidateError_TrackNameNoEntry"
							Return False
						End If
					End If
				End With
			End If

			' Both arrays have one slot per collection item, so slot i lines up with item i. The
			' slot stays Nothing for the record under test (intListIndex), for Nothing or deleted
			' records, for records with no user name and for records tied to a server. Example:
			' three users, with index 1 being checked, give {name0, Nothing, name2}.
			Dim arrUserNameList() As String
			Dim arrIcCardNoList() As String
			ReDim arrUserNameList(objUserCollection.Count - 1)
			ReDim arrIcCardNoList(objUserCollection.Count - 1)

			For i As Integer = 0 To objUserCollection.Count - 1
				'有効な名前のログインユーザを取得
				If objUserCollection.Item(i) IsNot Nothing _
				AndAlso objUserCollection.Item(i).IsDeleted = False _
				AndAlso intListIndex <> i _
				AndAlso objUserCollection.Item(i).AuthUserSetting.UserName <> "" _
				AndAlso objUserCollection.Item(i).AuthUserSetting.ServerName.Equals("") Then
					arrUserNameList(i) = objUserCollection.Item(i).AuthUserSetting.UserName
					' Card IDs are stored upper-cased, and the later search upper-cases the
					' candidate as well, so "0a1b" matches "0A1B". Only users that passed the name
					' filter above contribute card IDs.
					arrIcCardNoList(i) = objUserCollection.Item(i).UserAuthData.AuthData.ToUpper() 'カードID(大文字に変換して比較)
				End If
			Next

			'４－－－
			' ユーザー名重複チェック(EIDAuthの時は、有効なユーザー名のみチェック)
			'４－－－
			Array.Sort(arrUserNameList)
			' Records with a server name skip the name check, which matches the filter above that
			' leaves server-bound users out of the list.
			If objUserInfo.AuthUserSetting.ServerName.Equals("") Then
				Dim index As Integer = System.Array.BinarySearch(arrUserNameList, objUserInfo.AuthUserSetting.UserName)

				If index > -1 Then
					' A name clash gets its own OnErrorDuplicate flag rather than OnError, so the
					' list can tell duplicates apart from field errors.
					objUserInfo.EditFlag = CEnumDefine.EEditFlag.OnErrorDuplicate
					strErrorResource = "ValidateError_UserNameDuplicated"
					Return False
				End If
			End If

			'５－－－
			' カード認証時
			'５－－－
			With objDeviceInfo
				' The whole card section runs only when the device uses card authentication and an
				' ID has been entered; an empty ID passes every card check.
				If .DeviceAuthMethod = "CardAuth" AndAlso objUserInfo.UserAuthData.AuthData.Length > 0 Then
					' Each card type demands a fixed ID length in characters: 32 for HID, LEGIC
					' and MIFARE, 544 for the FCF and SSFC types, 16 for Felica and 8 for anything
					' else. The first matching branch wins, so the order of the ElseIf tests
					' decides the length if more than one flag is set.
					If .CardAuthSetting.IsHid Then
						'HID
						If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
							' Card format failures record IcCard_ID_Input_Error as the failing
							' field on the shared validator and return the generic
							' ValidateError_Format key.
							Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
							strErrorResource = "ValidateError_Format"
							Return False
						End If

					ElseIf .CardAuthSetting.IsFcfCampus OrElse .CardAuthSetting.IsFcfGeneral Then
						If objUserInfo.UserAuthData.AuthData.Length <> 544 Then
							Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
							strErrorResource = "ValidateError_Format"
							Return False
						End If
					ElseIf .CardAuthSetting.IsSsfc Then
						If objUserInfo.UserAuthData.AuthData.Length <> 544 Then
							Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
							strErrorResource = "ValidateError_Format"
							Return False
						End If
						'PA2010 ＩＣカード ID start
					ElseIf .CardAuthSetting.IsLegicPid Then
						If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
							Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
							strErrorResource = "ValidateError_Format"
							Return False
						End If

					ElseIf .CardAuthSetting.IsMifarePid Then
						If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
							Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
							strErrorResource = "ValidateError_Format"
							Return False
						End If

					' Felica is recognized by the CardType text rather than by a flag property
					' like the branches above.
					ElseIf .CardAuthSetting.CardType = "Felica" Then
						If objUserInfo.UserAuthData.AuthData.Length <> 16 Then
							Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
							strErrorResource = "ValidateError_Format"
							Return False
						End If
						'PA2010 ＩＣカード ID end
					Else
						' Any card type not matched above, including one with none of the flags
						' set, must be exactly 8 characters long.
						If objUserInfo.UserAuthData.AuthData.Length <> 8 Then
							Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
							strErrorResource = "ValidateError_Format"
							Return False
						End If
					End If

					'カードIDチェック
					If objUserInfo.UserAuthData.AuthData.Length > 0 Then
						' An odd length cannot be split into two-character byte pairs, so it is
						' refused before the pair loop with the hex-format key.
						If objUserInfo.UserAuthData.AuthData.Length Mod 2 <> 0 Then
							Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
							strErrorResource = "ValidateError_HexFormat"
							Return False
						End If

						Dim byteID As Byte
						Dim tmpString As String = objUserInfo.UserAuthData.AuthData
						' Each pair is parsed as hexadecimal into a byte only to prove it is valid
						' hex; the parsed value is thrown away. Example: "0A1B" gives the pairs
						' "0A" and "1B" and passes, while "0G" fails with ValidateError_HexFormat.
						For intCharIndex As Integer = 0 To tmpString.Length \ 2 - 1
							If Byte.TryParse(tmpString.Substring(intCharIndex * 2, 1) & tmpString.Substring(intCharIndex * 2 + 1, 1), System.Globalization.NumberStyles.AllowHexSpecifier, Nothing, byteID) = False Then
								Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
								strErrorResource = "ValidateError_HexFormat"
								Return False
							End If
						Next
					End If

					'IcCardの重複チェック
					Array.Sort(arrIcCardNoList)
					' A non-negative index means another named, non-server user already holds this
					' card ID; the error is reported with Message_IcCard_Repeat_Error.
					Dim index As Integer = System.Array.BinarySearch(arrIcCardNoList, objUserInfo.UserAuthData.AuthData.ToUpper())
					If index > -1 Then
						Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
						strErrorResource = "Message_IcCard_Repeat_Error"
						Return False
					End If

				End If

			End With

			' Reaching here means every applicable check passed. EditFlag is left as it was; the
			' second AllValidator overload sets it afterwards from the comparison with the
			' original data.
			Return True
		End Function

		''' <summary>
		''' トラック関連が表示可能な項目なら真
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function IsVisibleTrackSetting(ByVal objDeviceInfo As DataObjectV345.CDevice) As Boolean
			' True only when authentication carries tracks and a track collection exists; in every
			' other case, including tracking switched off, the result is False. The paste and copy
			' code relies on this to blank track names.
			With objDeviceInfo.DeviceData.Authentication
				If .AuthSetting.IsTrackWithAuthentication Then
					If .TrackCollection Is Nothing Then
						Return False
					Else
						Return True
					End If
				End If
			End With
			Return False
		End Function

		''' <summary>
		''' インポートデータのバリデート
		''' </summary>
		''' <param name="objUserCollection">バリデート対象のコレクションオブジェクト</param>
		''' <param name="objSecurity"></param>
		''' <param name="objAuthSetting"></param>
		''' <param name="objTrackCollection"></param>
		''' <remarks></remarks>
		Public Shared Sub ImportDataValidator(ByVal objUserCollection As DataObjectV345.Device.UserAuth.CUserInfoCollection, _
											  ByVal objSecurity As DataObjectV345.Device.AdminSetting.Permanent.CSecurity, _
											  ByVal objAuthSetting As DataObjectV345.Device.UserAuth.CAuthSetting, _
											  ByVal objTrackCollection As DataObjectV345.Device.UserAuth.CTrackInfoCollection, _
											  ByVal blnDoTrackSetting As Boolean, _
											  ByVal objDeviceInfo As DataObjectV345.Device.AdminSetting.Permanent.CAuthDeviceSetting)

			' strErrorResource receives each Validator result but is reset on every call and not
			' passed back; failures show only through each record's EditFlag.
			Dim strErrorResource As String = ""
			Dim intIndex As Integer = 0

			' Every imported record counts as an addition, so only Appended ones are validated.
			' intIndex advances for every item so that it always equals the record's position,
			' which Validator uses to skip the record itself in its duplicate searches.
			For Each objUserInfo As DataObjectV345.Device.UserAuth.CUserInfo In objUserCollection
				Select Case objUserInfo.EditFlag
					'インポートデータは全て'ADD'の扱い
					Case CEnumDefine.EEditFlag.Appended
						If objUserInfo IsNot Nothing Then
							With objUserInfo
								InitLimitValue(.AuthUserSetting)
							End With
						End If


						' The Boolean result is not used here; a failing record carries its state
						' in its own flag.
						Utility.CUser.Validator(objUserInfo, objSecurity, objAuthSetting, intIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo)
				End Select
				intIndex += 1
			Next
		End Sub

		''' <summary>
		''' 全てのユーザーデータをバリデートする
		''' </summary>
		''' <param name="objUserCollection">バリデート用のコレクションオブジェクト</param>
		''' <param name="objSecurity"></param>
		''' <param name="objAuthSetting"></param>
		''' <remarks></remarks>
		Public Shared Sub AllValidator(ByVal objUserCollection As DataObjectV345.Device.UserAuth.CUserInfoCollection, _
									   ByVal objSecurity As DataObjectV345.Device.AdminSetting.Permanent.CSecurity, _
									   ByVal objAuthSetting As DataObjectV345.Device.UserAuth.CAuthSetting, _
									   ByVal objTrackCollection As DataObjectV345.Device.UserAuth.CTrackInfoCollection, _
									   ByVal blnDoTrackSetting As Boolean, _
									   ByVal objDeviceInfo As DataObjectV345.Device.AdminSetting.Permanent.CAuthDeviceSetting)
			Dim strErrorResource As String = ""
			Dim intIndex As Integer = 0
			' Unlike ImportDataValidator, every record is normalized and validated whatever its
			' EditFlag, and intIndex again tracks the position in the collection.
			For Each objUserInfo As DataObjectV345.Device.UserAuth.CUserInfo In objUserCollection
				If objUserInfo IsNot Nothing Then
					With objUserInfo
						InitLimitValue(.AuthUserSetting)
					End With
				End If
				CUser.Validator(objUserInfo, objSecurity, objAuthSetting, intIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo)
				intIndex += 1
			Next
		End Sub

		''' <summary>
		''' 全てのユーザーデータをバリデートする(カラム位置でのバリデート方式に変更)
		''' </summary>
		''' <param name="objAuthSetting">認証設定情報</param>
		''' <param name="objSecurity">セキュリティ設定情報</param>
		''' <param name="objTrackCollection">トラック設定情報</param>
		''' <param name="blnDoTrackSetting">トラックの使用有無</param>
		''' <param name="objUserCollection">バリデート対象のユーザー情報コレクション</param>
		''' <param name="objOriginalUserCollection">バリデート前のオリジナルのユーザー情報コレクション</param>
		''' <remarks></remarks>
		Public Shared Sub AllValidator(ByVal objAuthSetting As DataObjectV345.Device.UserAuth.CAuthSetting, _
									   ByVal objSecurity As DataObjectV345.Device.AdminSetting.Permanent.CSecurity, _
									   ByVal objTrackCollection As DataObjectV345.Device.UserAuth.CTrackInfoCollection, _
									   ByVal blnDoTrackSetting As Boolean, _
									   ByVal objUserCollection As DataObjectV345.Device.UserAuth.CUserInfoCollection, _
									   ByVal objOriginalUserCollection As DataObjectV345.Device.UserAuth.CUserInfoCollection, _
									   ByVal objDeviceInfo As DataObjectV345.Device.AdminSetting.Permanent.CAuthDeviceSetting)

			Dim strErrorResource As String = ""
			Dim intIndex As Integer = 0

			With objUserCollection
				' Walks by position so that intIndex both excludes the record from its own
				' duplicate checks and pairs it with the same position in
				' objOriginalUserCollection. After a pass the flag is set by position: with 5
				' original and 7 current records, indexes 5 and 6 become Appended; an index below
				' 5 becomes Registered when Equals matches the original and Modified otherwise.
				' Failing records keep whatever flag they had after Validator.
				For intIndex = 0 To .Count - 1

					'-----------------------------------------------------------------
					'初期値設定
					'-----------------------------------------------------------------
					If .Item(intIndex) Is Nothing = False Then
						With .Item(intIndex)
							' InitLimitValue runs before the deleted check, so deleted records get
							' their limits normalized too.
							InitLimitValue(.AuthUserSetting)
						End With
					End If


					'-----------------------------------------------------------------
					'バリデートチェック実行 (または、削除済の場合、バリデートチェックせず)
					'-----------------------------------------------------------------
					If .Item(intIndex) Is Nothing OrElse .Item(intIndex).EditFlag = CEnumDefine.EEditFlag.Deleted Then
						'-----------------------------------------------------------------
						'削除済の場合、バリデートチェック処理せず
						'-----------------------------------------------------------------
					Else
						'-----------------------------------------------------------------
						'バリデート実行
						'-----------------------------------------------------------------
						If Validator(.Item(intIndex), objSecurity, objAuthSetting, intIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo) = True Then
							'-----------------------------------------------------------------
							'OKの場合、編集フラグの更新
							'-----------------------------------------------------------------
							If intIndex > objOriginalUserCollection.Count - 1 Then
								'追加された場合
								objUserCollection.Item(intIndex).EditFlag = CEnumDefine.EEditFlag.Appended
							Else
								'オリジナルデータと比較し、変更があったか判定
								If objUserCollection.Item(intIndex).Equals(objOriginalUserCollection.Item(intIndex)) Then
									'変更なし
									objUserCollection.Item(intIndex).EditFlag = CEnumDefine.EEditFlag.Registered
								Else
									'変更された場合
									objUserCollection.Item(intIndex).EditFlag = CEnumDefine.EEditFlag.Modified
								End If

							End If
						End If
					End If

				Next intIndex
			End With 'objUserCollection

		End Sub

		''' <summary>
		''' ユーザ名重複チェック ※Noneの時のみチェック
		''' </summary>
		''' <param name="objUserInfo"></param>
		''' <param name="intListIndex"></param>
		''' <param name="objUserDataCollection"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function IsDuplicate(ByVal objUserInfo As DataObjectV345.Device.UserAuth.CUserInfo, _
										   ByVal intListIndex As Integer, _
										   ByVal objUserDataCollection As DataObjectV345.Device.UserAuth.CUserInfoCollection, _
										   ByVal objAuthSetting As DataObjectV345.Device.UserAuth.CAuthSetting) As Boolean
			' Under server authentication names are never reported as duplicates; the test reads
			' the AuthType text directly.
			If objAuthSetting.AuthMode.AuthType = "Server" Then
				Return False
			End If

			Dim blnResult As Boolean = False

			' Passing -1 as intListIndex, as GetPasteEnableData does, compares against every
			' record; otherwise the record at that position is skipped as the user's own entry.
			' Deleted records and empty names never match, and the loop stops at the first match.
			For i As Integer = 0 To objUserDataCollection.Count - 1
				With objUserDataCollection.Item(i)
					'---------------------------------------------------------------
					'自分自身を排除する
					'ユーザ名が登録されているか、入力されてた場合、それ以外のデータの比較を行う
					'---------------------------------------------------------------
					If i <> intListIndex AndAlso Not .IsDeleted AndAlso .AuthUserSetting.UserName <> "" Then
						'削除されておらず、ユーザ名が入力されて以下の場合に比較
						'ユーザ名が一致する場合，判定を無効にして，ループを抜ける
						If .AuthUserSetting.UserName = objUserInfo.AuthUserSetting.UserName Then
							blnResult = True
							Exit For
						End If
					End If
				End With 'objUserInfo
			Next 'For

			Return blnResult
		End Function

		''' <summary>
		''' エントリー数、空エントリー数、エラー数を取得します
		''' </summary>
		''' <param name="objAuthentication"></param>
		''' <param name="intMaxCount"></param>
		''' <param name="intEntryCount"></param>
		''' <param name="intEmptyCount"></param>
		''' <param name="intErrorCount"></param>
		''' <remarks></remarks>
		Public Shared Sub DataCount(ByVal objAuthentication As DataObjectV345.Device.CAuthentication, _
									ByRef intMaxCount As Integer, _
									ByRef intEntryCount As Integer, _
									ByRef intEmptyCount As Integer, _
									ByRef intErrorCount As Integer)
			' The maximum comes from GetMaxCount, so it depends on the authentication and track
			' modes, not on the size of the collection.
			intMaxCount = GetMaxCount(objAuthentication)
			'１－－－
			' 変数の初期化
			'１－－－
			intEntryCount = 0
			intEmptyCount = 0
			intErrorCount = 0
			'２－－－
			' 登録数を求めます
			'２－－－
			For Each objUserInfo As DataObjectV345.Device.UserAuth.CUserInfo In objAuthentication.UserCollection
				With objUserInfo
					' A record can raise either counter independently. The empty count below is
					' the maximum minus entries minus errors; for example, a maximum of 100 with
					' 10 entries and 2 errors leaves 88.
					If .IsEntry Then intEntryCount += 1
					If .IsError Then intErrorCount += 1
				End With 'objUserInfo
			Next 'For Each objUserInfo As DataObjectV345.Device.UserAuth.CUserInfo In objUserCollection

			'３－－－
			' 空の登録数を求めます
			'３－－－
			intEmptyCount = intMaxCount - (intEntryCount + intErrorCount)
		End Sub

		''' <summary>
		''' 登録済データ数取得
		''' </summary>
		''' <param name="objAuthentication"></param>
		''' <param name="intOKCount"></param>
		''' <remarks></remarks>
		Public Shared Sub OKDataCount(ByVal objAuthentication As DataObjectV345.Device.CAuthentication, _
									  ByRef intOKCount As Integer)
			'--------------
			' OKデータ（有効データ）数を取得します(エントリー数のうちエラーでない数)
			'--------------
			For Each objUserInfo As DataObjectV345.Device.UserAuth.CUserInfo In objAuthentication.UserCollection
				' intOKCount is only incremented, never reset, so the caller must pass it in as
				' zero, or as a running total to add to. A record counts when it is an entry, not
				' an error and not deleted; And evaluates all three calls.
				With objUserInfo
					If .IsEntry() And Not (.IsError()) And Not (.IsDeleted()) Then
						intOKCount += 1
					End If
				End With 'objUserInfo
			Next 'For Each objUserInfo As DataObjectV345.Device.UserAuth.CUserInfo In objUserCollection
		End Sub

		''' <summary>
		''' デバイスで設定可能なユーザー設定の最大数を取得する
		''' </summary>
		''' <param name="objAuthentication"></param>
		''' <returns></returns>
		''' <remarks>
		''' </remarks>
		Public Shared Function GetMaxCount(ByVal objAuthentication As DataObjectV345.Device.CAuthentication) As Integer
			Dim intCount As Integer = 0

			With objAuthentication.AuthSetting
				' With authentication off the limit is 0 whatever the track mode. With
				' authentication on and tracks off it is the device capability MaxEntry. With both
				' on it is the auth mode's AssignedAuthUser value.
				If .AuthMode.AuthType = "None" AndAlso .TrackMode.TrackType = "None" Then
					'AuthNone,TrackNone
					intCount = 0
				ElseIf .AuthMode.AuthType = "None" Then
					'AuthNone,TrackUse
					intCount = 0
				ElseIf .TrackMode.TrackType = "None" Then
					'AuthUse,TrackNone
					intCount = objAuthentication.AuthCapability.MaxEntry
				Else
					intCount = .AuthMode.AssignedAuthUser
				End If
			End With '.AuthSetting

			Return intCount
		End Function

		''' <summary>
		''' 編集されたデータが存在するか調べる
		''' </summary>
		''' <param name="objUserCollection"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function IsEdited(ByVal objUserCollection As DataObjectV345.Device.UserAuth.CUserInfoCollection) As Boolean
			Return objUserCollection.IsEdited
		End Function

		''' <summary>
		''' エラーが存在するか確認する
		''' </summary>
		''' <param name="objUserCollection"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function IsError(ByVal objUserCollection As DataObjectV345.Device.UserAuth.CUserInfoCollection) As Boolean
			Return objUserCollection.IsError
		End Function

		''' <summary>
		''' データのコピー時に値を初期値に戻します
		''' </summary>
		''' <param name="objFromData"></param>
		''' <param name="objToData"></param>
		''' <remarks></remarks>
		Public Shared Function AuthUser(ByVal objFromData As DataObjectV345.Device.UserAuth.CUserInfoCollection, _
										ByVal objToData As DataObjectV345.Device.UserAuth.CUserInfoCollection, _
										ByVal blnDoEnableInit As Boolean, _
										ByVal objDeviceInfo As DataObjectV345.CDevice) As Integer
			' Each source record is changed in place and then passed to objToData.Add, so
			' objFromData also ends up holding the prepared records. The return value counts the
			' records passed to Add, one per item of objFromData.
			Dim intResult As Integer = 0

			For intIndex As Integer = 0 To objFromData.Count - 1
				Dim objCTypeCounter As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter

				'''''''''''''''''''''''''''''''''''''''''''''
				'編集フラグの更新
				'''''''''''''''''''''''''''''''''''''''''''''
				objFromData.Item(intIndex).EditFlag = CEnumDefine.EEditFlag.Appended

				'---------------------------------------------------------------
				'リファレンスグループリストの初期化
				'---------------------------------------------------------------
				InitReferGroupList(objFromData.Item(intIndex))


				'---------------------------------------------------------------
				'認証情報の初期化
				'---------------------------------------------------------------
				If blnDoEnableInit Then
					' With blnDoEnableInit the copied user gets every print, send and function
					' permission switched on and the counters are left alone. Without it the
					' permissions are kept as they are, and every entry of the five counter lists
					' is reset to "0".
					With objFromData.Item(intIndex).AuthUserSetting
						'---------------------------------------------------------------
						'追加するユーザの権利が制限されないよういするための処理
						'つまり、機能の使用、出力の制限をかけない
						'---------------------------------------------------------------
						.BwPrint.IsPrint = True
						.ColorPrint.IsPrint = True
						.ColorSend.IsSend = True
						With .FunctionLimit
							.IsEnableBox = True
							.IsEnableCopy = True
							.IsEnableFaxSend = True
							.IsEnablePrint = True
							.IsEnablePrintSend = True
							.IsEnableScan = True
						End With '.FunctionLimit

					End With 'objFromData.Item(intIndex).AuthUserSetting
				Else
					With objFromData.Item(intIndex).AuthCounter
						'Copyカウンタ
						For Each objCTypeCounter In .CopyCounterList
							objCTypeCounter.Count = "0"
						Next 'For Each objCTypeCounter In .CopyCounterList
						'Printカウンタクリア
						For Each objCTypeCounter In .PrintCounterList
							objCTypeCounter.Count = "0"
						Next 'For Each objCTypeCounter In .PrintCounterList
						'Scan/Faxカウンタクリア
						For Each objCTypeCounter In .ScanFaxCounterList
							objCTypeCounter.Count = "0"
						Next 'For Each objCTypeCounter In .ScanFaxCounterList
						'TotalCounter
						For Each objCTypeCounter In .TotalCounterList
							objCTypeCounter.Count = "0"
						Next 'For Each objCTypeCounter In .TotalCounterList
						'TotalSizeCounter
						For Each objCTypeCounter In .TotalSizeCounterList
							objCTypeCounter.Count = "0"
						Next 'For Each objCTypeCounter In .TotalSizeCounterList
					End With ' objFromData.Item(intIndex).AuthCounter
				End If


				'---------------------------------------------------------------
				'認証情報でトラック有りの場合のトラックのセットを行う
				'---------------------------------------------------------------
				With objFromData.Item(intIndex).AuthUserSetting
					' The track ID is always cleared. The name survives only if the target device
					' shows tracks and has a track with exactly that name; otherwise it becomes
					' empty, either through GetTrackName or directly.
					If IsVisibleTrackSetting(objDeviceInfo) Then
						.TrackID = ""
						.TrackName = GetTrackName(.TrackName, objDeviceInfo.DeviceData.Authentication.TrackCollection)
					Else
						.TrackID = ""
						.TrackName = ""
					End If
				End With '.AuthUserSetting


				' Biometric and card authentication data are cleared for every copied user, so
				' none of it carries over to the target. AuthDataSize is set to "0" to match the
				' empty AuthData.
				With objFromData.Item(intIndex)
					'--------------------------------------------------------------------------
					'生体認証データクリア
					'--------------------------------------------------------------------------
					.AuthUserSetting.BiometricAuthData = ""


					'--------------------------------------------------------------------------
					'ユーザ認証データ初期化
					'--------------------------------------------------------------------------
					With .UserAuthData
						'--
						' 認証データ
						'--
						.AuthData = ""

						'--
						' 認証データサイズ
						'--
						.AuthDataSize = "0"
					End With
				End With


				'-----------------------------------------------------------------
				'項目のコピー
				'-----------------------------------------------------------------
				objToData.Add(objFromData.Item(intIndex))

				'項目数のカウントアップ
				intResult += 1

			Next 'For intIndex As Integer = 0 To objFromData.Count - 1

			Return intResult
		End Function

		''' <summary>
		''' 空の登録数を返します
		''' </summary>
		''' <param name="objAuthentication"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetEmptyCount(ByVal objAuthentication As DataObjectV345.Device.CAuthentication) As Integer
			' Thin wrapper around DataCount that discards everything but the empty count.
			Dim intEntryCount, intEmptyCount, intErrorCount, intMaxCount As Integer
			DataCount(objAuthentication, intMaxCount, intEntryCount, intEmptyCount, intErrorCount)
			Return intEmptyCount
		End Function

		''' <summary>
		''' リストカラムの定義を行う
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateListColumns() As CListColumnCollection
			' Each CListColumn gets a subitem index, header text from the resources, a width, an
			' alignment and a final Boolean. The columns for the individual function switches and
			' the two manage columns are centered and pass False.
			Dim objWork As New CListColumnCollection
			With objWork
				.Add(New CListColumn((SUBITEM_EDIT_MODE), CResource.GetResource("ListColumn_Status"), _
									 65, HorizontalAlignment.Left, True))
				.Add(New CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_UserName"), _
									 100, HorizontalAlignment.Left, True))
				.Add(New CListColumn(SUBITEM_ADDRESS, CResource.GetResource("ListColumn_UserAddress"), _
					90, HorizontalAlignment.Left, True))
				.Add(New CListColumn(SUBITEM_PRINT_ENABLED, CResource.GetResource("ListColumn_FunctionLimit"), _
									 -2, HorizontalAlignment.Left, True))
				.Add(New CListColumn(SUBITEM_ENABLED_COPY, CResource.GetResource("EnableCopy"), _
									 90, HorizontalAlignment.Center, False))
				.Add(New CListColumn(SUBITEM_ENABLED_SCAN, CResource.GetResource("EnableScan"), _
									 90, HorizontalAlignment.Center, False))
				.Add(New CListColumn(SUBITEM_ENABLED_FAX, CResource.GetResource("EnableFaxSend"), _
									 90, HorizontalAlignment.Center, False))
				.Add(New CListColumn(SUBITEM_ENABLED_BOX, CResource.GetResource("EnableBox"), _
									 90, HorizontalAlignment.Center, False))
				.Add(New CListColumn(SUBITEM_ENABLED_PRINT, CResource.GetResource("EnablePrint"), _
									 90, HorizontalAlignment.Center, False))
				.Add(New CListColumn(SUBITEM_ENABLED_PRINT_SEND, CResource.GetResource("EnablePrintSend"), _
									 90, HorizontalAlignment.Center, False))

				.Add(New CListColumn(SUBITEM_TOTAL_LIMIT, CResource.GetResource("ListColumn_TotalLimit"), _
									 90, HorizontalAlignment.Left, True))

				' BOX上限
				.Add(New CListColumn(SUBITEM_BOX_LIMIT_MANAGE, CResource.GetResource("ListColumn_BoxLimit"), _
									 90, HorizontalAlignment.Left, True))

				.Add(New CListColumn(SUBITEM_SCANTOUSB_LIMIT_MANAGE, CResource.GetResource("ListColumn_ScanToUSBSendEnabled"), _
									 90, HorizontalAlignment.Center, False))

				.Add(New CListColumn(SUBITEM_ADDRESSMANUALINPUT_MANAGE, CResource.GetResource("EnableAddressManualInput"), _
									 90, HorizontalAlignment.Center, False))

			End With 'objWork
			Return objWork
		End Function
		''' <summary>
		''' 列定義情報からカラムを初期化します
		''' </summary>
		''' <param name="objListColumnCollection">カラム定義情報</param>
		''' <param name="lstView">初期化対象の</param>
		''' <remarks></remarks>
		Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, _
										   ByVal lstView As ListView)
			With lstView
				' ListView.Clear removes both the items and the columns, so the view is rebuilt
				' from the column definitions alone and any rows must be added again afterwards.
				.Clear()
				For Each objColumn As CListColumn In objListColumnCollection
					objColumn.AddColumn(.Columns)
				Next
			End With
		End Sub

		''' <summary>
		''' セキュリティに対応する値を返します
		''' </summary>
		''' <param name="objUserInfo">ユーザー情報</param>
		''' <param name="objSecurity">セキュリティ情報</param>
		''' <returns>バリデートチェックの成功、失敗</returns>
		''' <remarks></remarks>
		Public Shared Function SecurityValidator(ByVal objUserInfo As DataObjectV345.Device.UserAuth.CUserInfo, _
												 ByVal objSecurity As DataObjectV345.Device.AdminSetting.Permanent.CSecurity) As Boolean
			' Password rules apply only under the high security level or the password-agreement
			' setting; otherwise any password passes, whatever its length.
			If objSecurity.IsSerurityLevelHigh OrElse objSecurity.IsPasswordAgreement Then
				Dim strPassword As String = objUserInfo.AuthUserSetting.Password
				If Not PasswordAgreementOk(strPassword) Then
					Return False
				End If
			End If
			Return True
		End Function

		''' <summary>
		''' 入力されたユーザパスワードが規約を満たしていれば真
		''' </summary>
		''' <param name="_Password">入力パスワード</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function PasswordAgreementOk(ByVal _Password As String) As Boolean
			' A password fails if it is Nothing, shorter than 8 characters, or one character
			' repeated throughout. "aaaaaaaa" equals a string built from its first character and
			' is refused, while "aaaaaaab" passes. The length test comes before _Password(0), so
			' an empty string never reaches the index.
			If _Password Is Nothing Then
				Return False
			ElseIf _Password.Length < 8 Then
				'８文字以上
				Return False
			ElseIf _Password.Equals(New String(_Password(0), _Password.Length)) Then
				Return False
			End If
			Return True
		End Function

		''' <summary>
		''' ペースト可能なデータコレクションを組み立てます
		''' </summary>
		''' <param name="objClipDeviceManagementInfo"></param>
		''' <param name="objClipUserCollection"></param>
		''' <param name="objMyDeviceInfo"></param>
		''' <param name="objMyDeviceManagementInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
												  ByVal objClipUserCollection As DataObjectV345.Device.UserAuth.CUserInfoCollection, _
												  ByVal objMyDeviceInfo As DataObjectV345.CDevice, _
												  ByVal objMyDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As DataObjectV345.Device.UserAuth.CUserInfoCollection

			' Only new CUserInfo objects built by PasteItem go into the result; the clipboard
			' records themselves are not added.
			Dim objResultDeviceCollection As New DataObjectV345.Device.UserAuth.CUserInfoCollection

			' A clipboard user is dropped without notice when its name or its card ID clashes with
			' a record already on this device; -1 as the index makes both checks compare against
			' every record.
			For Each objMyUser As DataObjectV345.Device.UserAuth.CUserInfo In objClipUserCollection

				'１－－－
				'ユーザー名、カード番号の重複チェック
				'１－－－
				If IsDuplicate(objMyUser, -1, objMyDeviceInfo.DeviceData.Authentication.UserCollection,
							   objMyDeviceInfo.DeviceData.Authentication.AuthSetting) = False AndAlso _
				   IsDuplicate_IcCard(objMyUser, -1, objMyDeviceInfo.DeviceData.Authentication.UserCollection,
									  objMyDeviceInfo.DeviceData.Authentication.AuthSetting) = False Then
					'２－－－
					'ペースト処理
					'２－－－
					Dim objAddData As DataObjectV345.Device.UserAuth.CUserInfo = PasteItem(objMyUser)
					If objAddData IsNot Nothing Then
						'３－－－
						'項目チェック
						'３－－－
						'認証設定がサーバーなら空にする
						If objMyDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
							objAddData.AuthUserSetting.Password = ""
						End If

						'トラックの有無チェック
						If IsVisibleTrackSetting(objMyDeviceInfo) Then
							' The track name is kept only when this device shows tracks and has a
							' track with that exact name; otherwise it becomes empty.
							objAddData.AuthUserSetting.TrackName = GetTrackName(objAddData.AuthUserSetting.TrackName, objMyDeviceInfo.DeviceData.Authentication.TrackCollection)
						Else
							objAddData.AuthUserSetting.TrackName = ""
						End If

						'デバイス認証がカード認証で同じカード種別の場合のみ認証データを残す
						With objMyDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting
							' Card data is kept only when both this device and the source record
							' use CardAuth with the same CardType. In every other case all four
							' card fields are reset together, so AuthData, its size, card type and
							' method stay consistent.
							If .DeviceAuthMethod = "CardAuth" AndAlso _
							   objMyUser.UserAuthData.DeviceAuthMethod = "CardAuth" AndAlso _
							   .CardAuthSetting.CardType = objMyUser.UserAuthData.CardType Then
								'何もしない
							Else
								'値をクリアしたデータを作成
								objAddData.UserAuthData.AuthData = ""
								objAddData.UserAuthData.CardType = ""
								objAddData.UserAuthData.AuthDataSize = "0"
								objAddData.UserAuthData.DeviceAuthMethod = ""
							End If
						End With

						'制限状態の初期化
						'初期化で追加するユーザの権利が制限されないよういするための処理
						With objAddData
							' Limits that are switched off are forced to "0" before the record is
							' added to the result.
							InitLimitValue(.AuthUserSetting)
						End With

						'５－－－
						'ペースト
						'５－－－
						objResultDeviceCollection.Add(objAddData)
					End If
				End If
			Next 'objClipUserCollection

			Return objResultDeviceCollection
		End Function

		''' <summary>
		''' トラック名取得
		''' </summary>
		''' <param name="strClipTrackName"></param>
		''' <param name="objMyTrackCollection"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Shared Function GetTrackName(ByVal strClipTrackName As String, _
											 ByVal objMyTrackCollection As DataObjectV345.Device.UserAuth.CTrackInfoCollection) As String
			' Returns the clipboard name only when a track on this device has exactly that name;
			' otherwise it returns an empty string.
			Dim strResult As String = ""

			For Each objMyTrack As DataObjectV345.Device.UserAuth.CTrackInfo In objMyTrackCollection
				If objMyTrack.TrackSetting.TrackName = strClipTrackName Then
					strResult = strClipTrackName
					Exit For
				End If
			Next 'For Each objMyTrack As DataObjectV345.Device.UserAuth.CTrackInfo In objMyTrackCollection

			Return strResult
		End Function

#Region " ペースト時のデータ作成処理 "

		''' <summary>
		''' 項目をペーストする
		''' </summary>
		''' <param name="objClipUserInfo">ペースト元データ</param>
		''' <returns>ペースト用データ</returns>
		''' <remarks></remarks>
		Private Shared Function PasteItem(ByVal objClipUserInfo As DataObjectV345.Device.UserAuth.CUserInfo) As DataObjectV345.Device.UserAuth.CUserInfo

			' AuthUserSetting and UserAuthData go through Copy. Of
			' the counters, only AuthNo and UserType are carried over; the rest keep the defaults
			' of a new CUserInfo.
			Dim objUserInfo As New DataObjectV345.Device.UserAuth.CUserInfo

			With objUserInfo
				'２－－－
				'オブジェクトにデータを設定する
				'２－－－
				'UserInfo
				.AuthUserSetting = objClipUserInfo.AuthUserSetting.Copy

				'２－－－
				'カウンタ情報の設定
				'２－－－
				'認証部以外でペーストした場合の値以外は上書きされないため再設定が必要な項目を再設定

				With .AuthCounter
					.AuthNo = objClipUserInfo.AuthCounter.AuthNo
					.UserType = objClipUserInfo.AuthCounter.UserType
				End With

				'－－－
				'残りのデータのコピー
				'－－－
				.EditFlag = objClipUserInfo.EditFlag
				.ExecuteCounterClear = objClipUserInfo.ExecuteCounterClear
				.UserAuthData = objClipUserInfo.UserAuthData.Copy

			End With

			Return objUserInfo

		End Function
#End Region

		''' <summary>
		''' ユーザーの機能限界値を初期化する
		''' </summary>
		''' <param name="objAuthUserSetting">初期化対象のユーザー情報</param>
		''' <remarks></remarks>
		Private Shared Sub InitLimitValue(ByRef objAuthUserSetting As DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting)

			' Only the IsLimitOn flags are read. A switched-off total, color, black-and-white or
			' box limit is set to "0", and a switched-on one keeps its text.
			With objAuthUserSetting


				'**************************************************************************'
				'　ジェネレーションに新しいNumericTextBoxを載せ始めたときの対応
				'**************************************************************************'
				'使用可否がFalseの場合に、機能制限数に0をいれる
				If .TotalPrint.IsLimitOn = False Then
					.TotalPrint.Limit = "0"
				End If
				If .ColorPrint.IsLimitOn = False Then
					.ColorPrint.Limit = "0"
				End If
				If .BwPrint.IsLimitOn = False Then
					.BwPrint.Limit = "0"
				End If

				'BOX作成上限
				If .BoxNumberLimit.IsLimitOn = False Then
					.BoxNumberLimit.Limit = "0"
				End If
			End With
		End Sub

		''' <summary>
		''' 追加データの初期値
		''' </summary>
		''' <param name="objUserCollection"></param>
		''' <remarks></remarks>
		Public Shared Sub SettingDefaultCollection(ByVal objUserCollection As DataObjectV345.Device.UserAuth.CUserInfoCollection)
			' Stops at the first Nothing entry, so records after it are left as they are. Any
			' limit text that IsNumeric rejects, such as "" or "abc", becomes "0", while "150" is
			' kept. Unlike InitLimitValue, the IsLimitOn flags are not consulted.
			For Each objUserInfo As DataObjectV345.Device.UserAuth.CUserInfo In objUserCollection
				If objUserInfo Is Nothing Then Exit For

				With objUserInfo.AuthUserSetting

					'**************************************************************************'
					'　ジェネレーションに新しいNumericTextBoxを載せ始めたときの対応
					'**************************************************************************'
					'制限値が数値でなければ、0を設定しておく
					If IsNumeric(.TotalPrint.Limit) = False Then
						.TotalPrint.Limit = "0"
					End If
					If IsNumeric(.ColorPrint.Limit) = False Then
						.ColorPrint.Limit = "0"
					End If
					If IsNumeric(.BwPrint.Limit) = False Then
						.BwPrint.Limit = "0"
					End If

					'BOX作成上限
					If IsNumeric(.BoxNumberLimit.Limit) = False Then
						.BoxNumberLimit.Limit = "0"
					End If

				End With
			Next
		End Sub

		''' <summary>
		''' リファレンスリストを作る。
		''' </summary>
		''' <param name="blnMultiEdit"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetReferLevelItemList(ByVal blnMultiEdit As Boolean) As ArrayList

			' With blnMultiEdit a blank value/label pair comes first, giving 7 items instead of 6.
			' The remaining items map the values "0" to "5" to their resource labels.
			Dim list As New ArrayList

			With list
				If blnMultiEdit Then
					.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("", ""))
				End If
				.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("0", CResource.GetResource("UserReferLevel_0")))
				.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("1", CResource.GetResource("UserReferLevel_1")))
				.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("2", CResource.GetResource("UserReferLevel_2")))
				.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("3", CResource.GetResource("UserReferLevel_3")))
				.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("4", CResource.GetResource("UserReferLevel_4")))
				.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("5", CResource.GetResource("UserReferLevel_5")))
			End With

			Return list

		End Function

		''' <summary>
		''' ユーザーのＢＯＸ数をカウントする
		''' </summary>
		''' <param name="strUserName"></param>
		''' <param name="strServerName">サーバー管理下ではサーバー名も比較対象とする</param>
		''' <param name="objUserBoxList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetUserBoxCount(ByVal strUserName As String,
											   ByVal strServerName As String,
											   ByVal objUserBoxList As DataObjectV345.Device.Box.CUserBoxList,
											   ByVal blnAuthTypeServer As Boolean) As Integer

			' Counts boxes whose attribute is Private or PrivateAndPublic and whose creator name
			' matches; under server authentication the box's ServerName must match as well.
			' Example: two private boxes by one user on servers A and B count 2 without server
			' authentication, but only 1 for server A with it. Public boxes are never counted
			' here.
			Dim intResult As Integer = 0

			For Each objBoxInfo As DataObjectV345.Device.Box.CBoxInfo In objUserBoxList

				With objBoxInfo
					' Or evaluates both comparisons; either attribute qualifies the box.
					If .ComInf.BoxAttribute.Attribute = "Private" Or
					.ComInf.BoxAttribute.Attribute = "PrivateAndPublic" Then
						'Private ,PrivateAndPublicはUserNameを比較対象とする
						If .CreateInf.UserName = strUserName Then
							'----------------------------------------------
							'     サーバー管理下の場合、サーバーとユーザー名をチェック
							'----------------------------------------------
							If blnAuthTypeServer Then
								If .ServerName = strServerName Then
									intResult += 1
								End If

							Else
								intResult += 1
							End If
						End If
					End If

				End With

			Next

			Return intResult

		End Function

		''' <summary>
		''' ＰｕｂｌｉｃのＢＯＸ数をカウントする
		''' </summary>
		''' <param name="objUserBoxList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetPublicBoxCount(ByVal objUserBoxList As DataObjectV345.Device.Box.CUserBoxList,
												 ByVal blnAuthTypeServer As Boolean) As Integer

			' Counts only boxes marked "Public"; the owner and server are not compared.
			Dim intResult As Integer = 0

			For Each objBoxInfo As DataObjectV345.Device.Box.CBoxInfo In objUserBoxList

				With objBoxInfo
					If .ComInf.BoxAttribute.Attribute = "Public" Then
						'Public　はユーザー名、サーバー名はチェック対象外とする
						intResult += 1
					End If

				End With

			Next

			Return intResult

		End Function

		''' <summary>
		''' リファレンスグループリストがnullならば生成する
		''' </summary>
		''' <param name="objUserInfo"></param>
		''' <remarks></remarks>
		Public Shared Sub InitReferGroupList(ByVal objUserInfo As DataObjectV345.Device.UserAuth.CUserInfo)

			' A missing list is created, and an empty one is filled with 20 groups numbered "1" to
			' "20". A list that already has entries is left unchanged, even if it has fewer than
			' 20.
			With objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting
				If .ReferGroupList Is Nothing Then
					.ReferGroupList = New DataObjectV345.Device.UserAuth.Parameter.CUserReferGroupCollection
				End If
				If .ReferGroupList.Count = 0 Then
					Dim groupNoList As DataObjectV345.Device.UserAuth.Parameter.CUserReferLicenceGroup
					For _no As Integer = 1 To 20
						groupNoList = New DataObjectV345.Device.UserAuth.Parameter.CUserReferLicenceGroup
						groupNoList.ReferGroupNo = _no.ToString
						.ReferGroupList.Add(groupNoList)
					Next
				End If
			End With

		End Sub


		''' <summary>
		''' ＩＣカードユーザの重複を調べます
		''' </summary>
		''' <param name="objUserInfo">ユーザーオブジェクト</param>
		''' <param name="intListIndex">ユーザラストインデックス</param>
		''' <param name="objUserDataCollection">ユーザコレクション</param>
		''' <returns>Booleanで真は重複、偽は重複なし</returns>
		''' <remarks></remarks>
		Public Shared Function IsDuplicate_IcCard(ByVal objUserInfo As DataObjectV345.Device.UserAuth.CUserInfo, _
												  ByVal intListIndex As Integer, _
												  ByVal objUserDataCollection As DataObjectV345.Device.UserAuth.CUserInfoCollection, _
												  ByVal objAuthSetting As DataObjectV345.Device.UserAuth.CAuthSetting) As Boolean

			' A card clash needs the other record to be undeleted and under CardAuth, with a
			' non-empty ID and the same card type. Like Validator, the IDs are compared ignoring case,
			' so "ab" and "AB" clash.
			Dim blnResult As Boolean = False
			'２－－－
			'ＩＣカードによる重複を判定
			'２－－－
			For i As Integer = 0 To objUserDataCollection.Count - 1
				' With -1 every record is compared; otherwise the record at intListIndex is
				' skipped. Deleted records, records not under CardAuth and records with empty IDs
				' never clash.
				With objUserDataCollection.Item(i)
					'---------------------------------------------------------------
					'自分自身を排除する
					'カードIDが登録されている場合、それ以外のデータの比較を行う
					'---------------------------------------------------------------
					If i <> intListIndex AndAlso Not .IsDeleted _
				   AndAlso .UserAuthData.DeviceAuthMethod = "CardAuth" _
				   AndAlso .UserAuthData.AuthData <> "" _
				   AndAlso String.Equals(.UserAuthData.AuthData, objUserInfo.UserAuthData.AuthData, StringComparison.OrdinalIgnoreCase) _
				   AndAlso .UserAuthData.CardType = objUserInfo.UserAuthData.CardType Then
						blnResult = True
						Exit For
					End If
				End With
			Next

			Return blnResult
		End Function


		''' <summary>
		''' ユーザー情報リストがあった場合、リファレンス数が作成可能な数という情報を持っているので、グループの中で一番号数の大きいものにする
		''' </summary>
		''' <param name="objUserInfoList">ユーザー情報コレクション</param>
		''' <remarks></remarks>
		Public Shared Sub updateForReffer(ByVal objUserInfoList As DataObjectV345.Device.UserAuth.CUserInfoCollection, _
										  ByVal objReferLicenceSetting As DataObjectV345.Device.AdminSetting.Permanent.CReferLicenceSetting)
			' Folds a user's reference groups into a single reference level. default_anothorValue
			' encodes the starting state: 2 when the level was enabled, plus 1 when groups were
			' enabled, giving 0 to 3. Groups are then always disabled and every enabled group
			' entry is switched off, while the highest numeric ReferPossibleLevel found is kept in
			' selectValue.
			For Each userInfo As DataObjectV345.Device.UserAuth.CUserInfo In objUserInfoList
				' Users with no ReferLicence or no group list are skipped entirely.
				If userInfo.AuthUserSetting.ReferLicence Is Nothing = False AndAlso userInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList Is Nothing = False Then
					With objReferLicenceSetting
						Dim default_anothorValue As Integer = 0
						Dim countValue As Integer = 0
						Dim selectValue As Integer = 0
						Dim _No As Integer
						If userInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel() = True Then
							default_anothorValue = 2
						End If
						If userInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.IsEnableReferGroup = True Then
							default_anothorValue += 1
						End If
						userInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.IsEnableReferGroup = False
						For i As Integer = 0 To userInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count - 1
							If userInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Item(i).IsEnable() = True Then
								userInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Item(i).IsEnable = False
								If IsNumeric(userInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Item(i).ReferGroupNo) Then
									_No = CInt(userInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Item(i).ReferGroupNo)
									' The possible level is read from the licence list at position
									' i, the same position as the user's group entry. It is read
									' only when that list has at least _No entries and the level
									' text is numeric.
									If .ReferLicenceGroupList.Count >= _No AndAlso IsNumeric(.ReferLicenceGroupList.Item(i).ReferPossibleLevel) Then
										countValue = CInt(.ReferLicenceGroupList.Item(i).ReferPossibleLevel)
										If selectValue < countValue Then
											selectValue = countValue
										End If
									End If
								End If
							End If
						Next
						' With groups only (1) the level is switched on and set to the highest
						' group level. With both (3) it becomes the larger of that maximum and the
						' existing numeric level. Example: groups with levels 3 and 1 plus an
						' existing level "4" give "4", and without the existing level the result
						' would be "3". With 0 or 2 the level stays as it was.
						If default_anothorValue = 1 Then
							userInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = True
							userInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = CStr(selectValue)
						ElseIf default_anothorValue = 3 Then
							If IsNumeric(userInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel) Then
								countValue = CInt(userInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel)
								If selectValue < countValue Then
									selectValue = countValue
								End If
							End If
							userInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = CStr(selectValue)
						End If
					End With
				End If
			Next
		End Sub
#End Region

	End Class
End Namespace
