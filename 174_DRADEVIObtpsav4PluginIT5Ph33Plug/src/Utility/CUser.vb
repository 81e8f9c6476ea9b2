' Validates, counts, pastes and prepares user-authentication records held in CUserInfoCollection
' lists, and builds the column set for the user list view. Validator checks one user at a given
' list position. ImportDataValidator and both AllValidator overloads run it over a whole
' collection, first normalizing limit values with InitLimitValue; the second AllValidator then
' sets each valid row's EditFlag by comparing it with an original collection. GetPasteEnableData
' and AuthUser turn clipboard or device users into list rows, using IsDuplicate,
' IsDuplicate_IcCard, PasteItem, GetTrackName and InitReferGroupList. Failures are reported
' through a ByRef resource key, the user's EditFlag and the shared
' Define.Validater.ErrorItem_AUTH_USER_SETTING field.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.Library.Combo

Namespace Utility
	''' <summary>
	''' Only shared members; the class keeps no state of its own. The SUBITEM_ constants are column
	''' keys for the user list: 0 to 10 are fixed, and each later one is the previous plus one,
	''' ending at SUBITEM_ACCOUNT_STOP = 23. Inserting a constant in that chain shifts every later
	''' key. It also changes how many refer groups InitReferGroupList creates, because that count is
	''' SUBITEM_ENABLE_FILEUPLOAD (currently 20).
	''' </summary>
	Public Class CUser

#Region "定数定義"

        '***************************************************************************
        'ユーザー：リスト上の項目位置の定数
        '***************************************************************************
		'ユーザー：項目位置 - 編集モード
		Public Const SUBITEM_EDIT_MODE As Integer = 0
		'ユーザー：項目位置 - 名前
		Public Const SUBITEM_NAME As Integer = 1
		'ユーザー：項目位置 - 所属

		Public Const SUBITEM_ADDRESS As Integer = 2
		'ユーザー：項目位置 - 制限解除
		Public Const SUBITEM_PRINT_ENABLED As Integer = 3
		'ユーザー：項目位置 - 機能制限（コピー）
		Public Const SUBITEM_ENABLED_COPY As Integer = 4
		'ユーザー：項目位置 - 機能制限（スキャン）
		Public Const SUBITEM_ENABLED_SCAN As Integer = 5
		'ユーザー：項目位置 - 機能制限（Fax）
		Public Const SUBITEM_ENABLED_FAX As Integer = 6
		'ユーザー：項目位置 - 機能制限（BOX）
		Public Const SUBITEM_ENABLED_BOX As Integer = 7
		'ユーザー：項目位置 - 機能制限（プリント）
		Public Const SUBITEM_ENABLED_PRINT As Integer = 8
		'ユーザー：項目位置 - 機能制限（IFtoPrint）
		Public Const SUBITEM_ENABLED_PRINT_SEND As Integer = 9
		'ユーザー：項目位置 - 総枚数上限値（制限）
		Public Const SUBITEM_TOTAL_LIMIT As Integer = 10
		'ユーザー：項目・位置 - カラー上限値（制限）
		Public Const SUBITEM_COLOR_LIMIT_MANAGE As Integer = SUBITEM_TOTAL_LIMIT + 1
		'ユーザー：項目・位置 - 白黒上限値（制限）
		Public Const SUBITEM_BW_LIMIT_MANAGE As Integer = SUBITEM_COLOR_LIMIT_MANAGE + 1
		'ユーザー：項目位置 - BOX番号（制限）
		Public Const SUBITEM_BOX_OWNERNUMBER As Integer = SUBITEM_BW_LIMIT_MANAGE + 1
		'ユーザー：項目位置 - BOX上限値（制限）
		Public Const SUBITEM_BOX_LIMIT_MANAGE As Integer = SUBITEM_BOX_OWNERNUMBER + 1
		'ユーザー：項目位置 - USB送信
		Public Const SUBITEM_SCANTOUSB_LIMIT_MANAGE As Integer = SUBITEM_BOX_LIMIT_MANAGE + 1
		'ユーザー：項目位置 - アドレス帳登録
		Public Const SUBITEM_ADDRESSMANUALINPUT_MANAGE As Integer = SUBITEM_SCANTOUSB_LIMIT_MANAGE + 1

        'ユーザー：項目位置 - 有効認証デバイス
        Public Const SUBITEM_ENABLE_AUTHDEVICE As Integer = SUBITEM_ADDRESSMANUALINPUT_MANAGE + 1

        'ユーザー：項目位置 - モバイルプリント
        Public Const SUBITEM_MOBILE_PRINT As Integer = SUBITEM_ENABLE_AUTHDEVICE + 1
        'ユーザー：項目位置 - Web Browser
        Public Const SUBITEM_ENABLE_WEBBROWSER As Integer = SUBITEM_MOBILE_PRINT + 1
        'ユーザー：項目位置 - File Upload
        Public Const SUBITEM_ENABLE_FILEUPLOAD As Integer = SUBITEM_ENABLE_WEBBROWSER + 1
        'ユーザー：項目位置 - File Download
        Public Const SUBITEM_ENABLE_FILEDOWNLOAD As Integer = SUBITEM_ENABLE_FILEUPLOAD + 1

        'ユーザー：項目位置 - USB to Box
        Public Const SUBITEM_ENABLE_USBTOBOX As Integer = SUBITEM_ENABLE_FILEDOWNLOAD + 1

        'ユーザー：項目位置 - アカウント停止解除
        Public Const SUBITEM_ACCOUNT_STOP As Integer = SUBITEM_ENABLE_USBTOBOX + 1

#End Region

#Region "プロパティ"
#End Region

#Region "変数"
#End Region

#Region "コンストラクタ"
#End Region

#Region "デストラクタ"
#End Region

#Region "関数"
		'''	<summary>ユーザーデータにバリデータをかける（スキャンwithoutAuth）</summary>
		'''	<paramref name="objUserInfo">ユーザーデータ</paramref>
		'''	<paramref name="objSecurity"></paramref>
		'''	<paramref name="objAuthSetting"></paramref>
		'''	<paramref name="intListIndex">ユーザーデータコレクションの中で自分がどこにいるか</paramref>
		'''	<paramref name="objUserCollection">ユーザー情報コレクション</paramref>
		'''	<paramref name="objTrackCollection">トラック情報コレクション</paramref>
		'''	<paramref name="blnDoTrackSetting">デバイスがトラックを対応しているか</paramref>
		'''	<paramref name="strErrorResource">エラーが起きた場合有効</paramref>
		Public Shared Function Validator(ByRef objUserInfo As CUserInfo, _
		                                 ByVal objSecurity As CSecurity, _
		                                 ByVal objAuthSetting As DataObjectV67.Device.UserAuth.CAuthSetting, _
		                                 ByVal intListIndex As Integer, _
		                                 ByVal objUserCollection As CUserInfoCollection, _
		                                 ByVal objTrackCollection As CTrackInfoCollection, _
		                                 ByVal blnDoTrackSetting As Boolean, _
		                                 ByRef strErrorResource As String, _
		                                 ByVal objDeviceInfo As CAuthDeviceSetting) As Boolean

			'メモ		
			'Validateの精度を上げる為seqでのvalidaterを呼び出した後、extのvalidaterを行う。
			'ユーザーデータのパスワード入力フィールドを使う認証方式か
			'チェックは下記
			'
			'セキュリティモードあり         :Utilに存在する共通関数
			'セキュリティモードなし         :共通のVaridaterを呼び出している。
			'セキュリティモードなし(ext)   :extを上書きしているため、extのVaridaterでチェックを行っている(エラー文、Password以外のDB入力制限も。)
			'

			strErrorResource = ""

			' 特殊文字チェック
			If Not DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Validater.Execute(objUserInfo.AuthUserSetting) Then
				' Validator runs its checks in a fixed order and returns at the first failure:
				' special characters, password rules (non-server auth only), track name, duplicate
				' user name, then card ID length, hex form and duplicate card ID. Here the shared
				' Validater's error status and pattern value are turned into a resource key, and
				' the row is marked OnError.
				objUserInfo.EditFlag = CEnumDefine.EEditFlag.OnError
				strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
				Return False
			End If

			'サーバー認証の場合パスワードはここでの登録禁止
			If objAuthSetting.AuthMode.IsAuthTypeServer = False Then
				' Password rules apply only when the auth mode is not server-based, so under
				' server auth any password passes this step.
				If SecurityValidator(objUserInfo, objSecurity) = False Then
					Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.Password
					' Besides the resource key, the shared error item points at the Password field
					' so the failing input can be identified.
					objUserInfo.EditFlag = CEnumDefine.EEditFlag.OnError
					strErrorResource = "Error_PasswordAgreement_Variable"
					Return False
				End If
			End If

			'Track
			If blnDoTrackSetting Then
				' Only runs when the device supports tracks. An empty track name skips the search
				' and is accepted.
				Dim objAuthUserSetting As CAuthUserSetting = objUserInfo.AuthUserSetting
				'トラック名がないかチェック
				If objAuthUserSetting.TrackName <> "" Then
					' The name must equal a TrackName in objTrackCollection exactly, case
					' included; the loop stops at the first match.
					Dim blnHasName As Boolean = False
					For Each objTrackInfo As CTrackInfo In objTrackCollection
						If objAuthUserSetting.TrackName = objTrackInfo.TrackSetting.TrackName Then
							blnHasName = True
							Exit For
						End If
					Next

					' No track carries this name, so the row is flagged OnError with the no-entry
					' resource.
					If blnHasName = False Then
						objUserInfo.EditFlag = CEnumDefine.EEditFlag.OnError
						strErrorResource = "ValidateError_TrackNameNoEntry"
						Return False
					End If
				End If
				objAuthUserSetting = Nothing
			End If

			'ユーザー名のValidator
			Dim arrCompareName(objUserCollection.Count - 1) As String
			' Both arrays are sized to the whole collection. Only rows that are not deleted, are
			' not this row (intListIndex), have a non-empty user name and have an empty server
			' name are filled; every other slot stays Nothing. Card IDs are stored upper-cased so
			' the later ID search ignores case, while user names keep their case.
			Dim arrCompareID(objUserCollection.Count - 1) As String
			Dim intLoop As Integer
			For intLoop = 0 To objUserCollection.Count - 1
				If objUserCollection.Item(intLoop).IsDeleted = False AndAlso _
				   intListIndex <> intLoop AndAlso _
				   objUserCollection.Item(intLoop).AuthUserSetting.UserName <> "" AndAlso _
				   objUserCollection.Item(intLoop).AuthUserSetting.ServerName.Equals("") Then
					arrCompareName(intLoop) = objUserCollection.Item(intLoop).AuthUserSetting.UserName
					arrCompareID(intLoop) = objUserCollection.Item(intLoop).UserAuthData.AuthData.ToUpper()
				End If
			Next

			' Array.Sort puts the Nothing slots first, and BinarySearch needs this sorted order. A
			' non-negative result means an exact match. Example: other rows "Ann" and "bob" give a
			' sorted array ending in "Ann", "bob"; searching "Bob" finds nothing, while "bob" is
			' found, so the row becomes OnErrorDuplicate.
			Array.Sort(arrCompareName)
			Dim intCompareNameResult As Integer
			' Users with a server name skip the name check, in line with the filter that left
			' server users out of the array.
			If objUserInfo.AuthUserSetting.ServerName.Equals("") Then
				intCompareNameResult = Array.BinarySearch(arrCompareName, objUserInfo.AuthUserSetting.UserName)
				If intCompareNameResult > -1 Then
					objUserInfo.EditFlag = CEnumDefine.EEditFlag.OnErrorDuplicate
					strErrorResource = "ValidateError_UserNameDuplicated"
					Return False
				End If
			End If

			'///////////////////////////////////////////////////////////////////////
			'User 追加 ここから
			'///////////////////////////////////////////////////////////////////////
			With objUserInfo
				'Null許可であるためEmptyチェックなし
				If objDeviceInfo.DeviceAuthMethod = "CardAuth" Then

					' Card checks run only when the device uses CardAuth and the ID is non-empty;
					' an empty ID passes. The first true card-type flag in this ElseIf chain picks
					' the rule, and later flags are not consulted. Example: with both IsHid and
					' IsSsfc true, only the 32-character rule applies.
					If .UserAuthData.AuthData.Length > 0 Then
                        If .UserAuthData.IsHid = True Then
                            If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                                Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        ' The Fcf types and Ssfc need exactly 544 characters. Hid, LegicPid,
                        ' MifarePid, HidiClass, FelicaPrivate and Android need exactly 32.
                        ElseIf .UserAuthData.IsFcfCampus = True OrElse .UserAuthData.IsFcfGeneral = True Then
                            If objUserInfo.UserAuthData.AuthData.Length <> 544 Then
                                Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        ElseIf .UserAuthData.IsSsfc = True Then
                            If objUserInfo.UserAuthData.AuthData.Length <> 544 Then
                                Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        ElseIf .UserAuthData.IsLegicPid = True Then
                            If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                                Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        ElseIf .UserAuthData.IsMifarePid = True Then
                            If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                                Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        ElseIf .UserAuthData.IsHidiClass = True Then
                            If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                                Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        ElseIf .UserAuthData.IsFelicaPrivate = True Then
                            If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                                Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        ' Multiple has no fixed length; it only needs a non-empty ID.
                        ElseIf .UserAuthData.IsMultiple = True Then
                            If objUserInfo.UserAuthData.AuthData.Length = 0 Then
                                Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        ElseIf .UserAuthData.IsAndroid = True Then
                            If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                                Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        ' For extra card types, only ExtraCardType_117 is limited, to at most 256
                        ' characters. Other extra types pass this step at any length.
                        ElseIf .UserAuthData.IsExtraCardType = True Then
                            If .UserAuthData.CardType = "ExtraCardType_117" Then
                                If objUserInfo.UserAuthData.AuthData.Length > 256 Then
                                    Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                    strErrorResource = "ValidateError_Format"
                                    Return False
                                End If
                            End If
                        ' Felica is chosen by its CardType string, not by a flag, and needs
                        ' exactly 16 characters.
                        ElseIf .UserAuthData.CardType = "Felica" Then
                            If objUserInfo.UserAuthData.AuthData.Length <> 16 Then
                                Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
						' A card with no matching flag or type falls to the 8-character rule. On
						' every length failure in this chain, the shared error item is set to the
						' IC card ID input error, the format resource is returned, and EditFlag is
						' left as it was.
						ElseIf .UserAuthData.AuthData.Length <> 8 Then
                            Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
							strErrorResource = "ValidateError_Format"
							Return False
						End If

						'ヘキサ数値判断
                        If .UserAuthData.CardType <> "ExtraCardType_117" Then
                            'ExtraCardType以外の場合、入力値は十六進数
							If objUserInfo.UserAuthData.AuthData.Length > 0 Then
								' Every card type except ExtraCardType_117 must be hex text: first
								' an even length, then each two-character pair parsed as one byte.
								' Example: "0A1B" parses as 0x0A and 0x1B; "0A1" fails the
								' even-length test; "0G" fails parsing.
								Dim cnt As Integer
								If objUserInfo.UserAuthData.AuthData.Length Mod 2 <> 0 Then
                                    Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
									strErrorResource = "ValidateError_HexFormat"
									Return False
								End If

								Dim test As String = objUserInfo.UserAuthData.AuthData
								For cnt = 0 To test.Length \ 2 - 1
									Dim objbyte As Byte
                                    ' Byte.TryParse with AllowHexSpecifier accepts hex digits in
                                    ' either case and rejects a sign, spaces or a "0x" prefix. The
                                    ' parsed byte itself is not used.
                                    If Byte.TryParse(test.Substring(cnt * 2, 1) + test.Substring((cnt * 2) + 1, 1), System.Globalization.NumberStyles.AllowHexSpecifier, Nothing, objbyte) = False Then
                                        Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
										strErrorResource = "ValidateError_HexFormat"
										Return False
									End If
								Next
							End If
                        End If

                        'ICカード複数登録
                        'ICカードの重複禁止のValidator
						Array.Sort(arrCompareID)
                        ' arrCompareID is sorted just before this search because BinarySearch
                        ' needs sorted input. The ID is upper-cased to match how the array was
                        ' filled, so "ab12" and "AB12" collide. Only IDs of rows that passed the
                        ' name filter above are compared, and card type plays no part here.
                        Dim intCompareIDResult As Integer = Array.BinarySearch(arrCompareID, objUserInfo.UserAuthData.AuthData.ToUpper())

						If intCompareIDResult > -1 Then
                            Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
							strErrorResource = "Message_IcCard_Repeat_Error"
							Return False
						End If
					End If
				End If
            End With

            'その他
            Return True
        End Function

		''' <summary>
        ''' TrackSetting の表示有無.
		''' </summary>
		''' <param name="objDeviceInfo">DeviceInfo</param>
		''' <returns>True:表示する、False:表示しない</returns>
        ''' <remarks>TrackWithAuthentication が false　の場合は表示しない.</remarks>
		Public Shared Function IsVisibleTrackSetting(ByVal objDeviceInfo As CDevice) As Boolean

            ' Track settings show only when TrackWithAuthentication is on and a track collection
            ' exists. A Nothing collection hides them, so AuthUser and GetPasteEnableData never
            ' hand GetTrackName a Nothing collection.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.IsTrackWithAuthentication = True Then
                If objDeviceInfo.DeviceData.Authentication.TrackCollection Is Nothing Then
                    Return False
                End If
                Return True
            End If
            Return False

        End Function

		''' <summary>ユーザーのデータ全体にValidatorをかけなおす。</summary>
		''' <paramref name="objUserCollection">ユーザー情報コレクション</paramref>
		''' <paramref name="objSecurity">セキュリティ情報</paramref>
		''' <paramref name="objAuthSetting">認証設定</paramref>
		''' <paramref name="objTrackCollection">トラックコレクション</paramref>
		''' <paramref name="blnDoTrackSetting">トラック機能使用するかどうか</paramref>
		Public Shared Sub ImportDataValidator(ByVal objUserCollection As CUserInfoCollection, _
		                                      ByVal objSecurity As CSecurity, _
		                                      ByVal objAuthSetting As DataObjectV67.Device.UserAuth.CAuthSetting, _
		                                      ByVal objTrackCollection As CTrackInfoCollection, _
		                                      ByVal blnDoTrackSetting As Boolean, _
		                                      ByVal objDeviceInfo As CAuthDeviceSetting, _
		                                      ByVal IsMonochrome As Boolean)
			' Only rows whose EditFlag is Appended are normalized and validated; other rows keep
			' their flags. intIndex advances for every row, so the index passed to Validator is
			' the row's real position, which keeps the row out of its own duplicate checks. The
			' Boolean result and strErrorResource are dropped on each pass; outcomes remain on
			' EditFlag and the shared error item.
			Dim strErrorResource As String = ""
			Dim intIndex As Integer = 0


			For Each objUserInfo As CUserInfo In objUserCollection
                Select Case objUserInfo.EditFlag
                    Case CEnumDefine.EEditFlag.Appended
                        ' Limits are normalized by InitLimitValue, which takes the setting ByRef,
                        ' and the setting is assigned back to the user before Validator runs.
                        If objUserInfo IsNot Nothing Then
                            Dim User As CUserInfo = objUserInfo
                            Dim objAuthUserSetting As CAuthUserSetting = User.AuthUserSetting
                            InitLimitValue(objAuthUserSetting, IsMonochrome)
                            User.AuthUserSetting = objAuthUserSetting
                        End If

                        Validator(objUserInfo, objSecurity, objAuthSetting, intIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo)

                    Case Else

                        'nop.

                End Select
				
				intIndex += 1
			Next
		End Sub

        ''' <summary>ユーザーのデータ全体にValidatorをかけなおす。</summary>
		''' <paramref name="objUserCollection">ユーザー情報コレクション</paramref>
		''' <paramref name="objSecurity">セキュリティ情報</paramref>
		''' <paramref name="objAuthSetting">認証設定</paramref>
		''' <paramref name="objTrackCollection">トラックコレクション</paramref>
		''' <paramref name="blnDoTrackSetting">トラック機能使用するかどうか</paramref>
		Public Shared Sub AllValidator(ByVal objUserCollection As CUserInfoCollection, _
		                               ByVal objSecurity As CSecurity, _
		                               ByVal objAuthSetting As DataObjectV67.Device.UserAuth.CAuthSetting, _
		                               ByVal objTrackCollection As CTrackInfoCollection, _
		                               ByVal blnDoTrackSetting As Boolean, _
		                               ByVal objDeviceInfo As CAuthDeviceSetting, _
		                               ByVal IsMonochrome As Boolean)
            ' Same flow as ImportDataValidator, but every row is normalized and validated whatever
            ' its EditFlag, deleted rows included. Validator itself still leaves rows with
            ' IsDeleted out of its comparison arrays.
            Dim strErrorResource As String = ""
			Dim intIndex As Integer = 0

			For Each objUserInfo As CUserInfo In objUserCollection
				If objUserInfo IsNot Nothing Then
					Dim User As CUserInfo = objUserInfo
					Dim objAuthUserSetting As CAuthUserSetting = User.AuthUserSetting
					InitLimitValue(objAuthUserSetting, IsMonochrome)
					User.AuthUserSetting = objAuthUserSetting
				End If

				' A failing row may have its EditFlag changed by Validator to OnError or
				' OnErrorDuplicate. A passing row keeps its current flag in this overload.
				Validator(objUserInfo, objSecurity, objAuthSetting, intIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo)
				intIndex += 1
			Next
		End Sub

		''' <summary>ユーザーのデータ全体にValidatorをかけなおす。</summary>
		''' <paramref name="objAuthSetting">認証設定</paramref>
		''' <paramref name="objSecurity">セキュリティ情報</paramref>
		''' <paramref name="objTrackCollection">トラックコレクション</paramref>
		''' <paramref name="blnDoTrackSetting">トラック機能使用するかどうか</paramref>
		''' <paramref name="objUserCollection">new user data</paramref>
		''' <paramref name="objOriginalUserCollection">original user data</paramref>
		Public Shared Sub AllValidator(ByVal objAuthSetting As DataObjectV67.Device.UserAuth.CAuthSetting, _
		                      ByVal objSecurity As CSecurity, _
		                      ByVal objTrackCollection As CTrackInfoCollection, _
		                      ByVal blnDoTrackSetting As Boolean, _
		                      ByVal objUserCollection As CUserInfoCollection, _
		                      ByVal objOriginalUserCollection As CUserInfoCollection, _
		                      ByVal objDeviceInfo As CAuthDeviceSetting, _
		                      ByVal IsMonochrome As Boolean)

			' Rows are walked by index so that position intIndex in the new collection can be
			' paired with the same position in objOriginalUserCollection.
			Dim strErrorResource As String = ""
			Dim intIndex As Integer = 0

			'ユーザーのデータ全体にValidatorをかけなおす。
			With objUserCollection
				For intIndex = 0 To .Count - 1
					If .Item(intIndex) IsNot Nothing Then
						InitLimitValue(.Item(intIndex).AuthUserSetting, IsMonochrome)
					End If

					'削除データ以外
					If .Item(intIndex).EditFlag <> CEnumDefine.EEditFlag.Deleted Then
						If Validator(.Item(intIndex), objSecurity, objAuthSetting, intIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo) = True Then
							' A valid row past the end of the original list is new. A row at an
							' existing position becomes Registered when Equals reports it
							' unchanged, and Modified otherwise. Example: with 3 original rows and
							' 5 new ones, valid rows 3 and 4 become Appended, and rows 0 to 2 are
							' compared one to one. Rows that fail keep whatever flag Validator
							' left.
							If intIndex > objOriginalUserCollection.Count - 1 Then
								.Item(intIndex).EditFlag = CEnumDefine.EEditFlag.Appended
							Else
								If (.Item(intIndex).Equals(objOriginalUserCollection.Item(intIndex))) Then
									.Item(intIndex).EditFlag = CEnumDefine.EEditFlag.Registered
								Else
									.Item(intIndex).EditFlag = CEnumDefine.EEditFlag.Modified
								End If
							End If
						End If
					End If
				Next
			End With
		End Sub

		'''	<summary>入力値がDBのユニオン制限に達しないかを確認。</summary>
		'''	<paramref name="objUserInfo">ユーザーデータ</paramref>
		'''	<returns>Boolean</returns>
		Public Shared Function IsDuplicate(ByVal objUserInfo As CUserInfo, _
		                                   ByVal intListIndex As Integer, _
		                                   ByVal objUserDataCollection As CUserInfoCollection, _
		                                   ByVal objAuthSetting As DataObjectV67.Device.UserAuth.CAuthSetting) As Boolean

			'サーバー認証の場合、BasicIDの制限をかけないため。
			If objAuthSetting.AuthMode.AuthType = "Server" Then
				' Under server auth (AuthType "Server"), names are never treated as duplicates.
				' Otherwise the method returns True at the first other, non-deleted row with the
				' same non-empty user name, compared case-sensitively. Passing -1 as intListIndex
				' compares against every row, as GetPasteEnableData does.
				Return False
			End If

			Dim blnResult As Boolean = False
			Dim intLoop As Integer
			With objUserDataCollection
				For intLoop = 0 To .Count - 1
					With .Item(intLoop)
						If intLoop <> intListIndex AndAlso _
						   .IsDeleted = False AndAlso _
						   .AuthUserSetting.UserName <> "" AndAlso _
						   .AuthUserSetting.UserName = objUserInfo.AuthUserSetting.UserName Then
							blnResult = True
							Exit For
						End If
					End With
				Next
			End With

			Return blnResult
		End Function

		'''	<summary>認証データをカウントする関数。</summary>
		'''	<paramref name="objAuthentication">認証情報</paramref>
		'''	<paramref name="intMaxCount">上限数</paramref>
		'''	<paramref name="intEntryCount">登録数</paramref>
		'''	<paramref name="intEmptyCount">空き数</paramref>
		'''	<paramref name="intErrorCount">エラー数</paramref>
		Public Shared Sub DataCount(ByVal objAuthentication As CAuthentication, _
		                            ByRef intMaxCount As Integer, _
		                            ByRef intEntryCount As Integer, _
		                            ByRef intEmptyCount As Integer, _
		                            ByRef intErrorCount As Integer)
			' The limit comes from GetMaxCount, except that DeviceAndExtServer mode always uses
			' AssignedAuthUser. The three output counts are reset to zero before counting.
			intMaxCount = GetMaxCount(objAuthentication)
			'GP認証は上限数で動的なため、下記を通す必要あり
			If (objAuthentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer") Then
				Dim objAuthSetting As DataObjectV67.Device.UserAuth.CAuthSetting = objAuthentication.AuthSetting
				' CInt throws if AssignedAuthUser is not numeric text.
				intMaxCount = CInt(objAuthSetting.AuthMode.AssignedAuthUser)
				objAuthSetting = Nothing
			End If

			intEntryCount = 0
			intEmptyCount = 0
			intErrorCount = 0

			For Each objUserInfo As CUserInfo In objAuthentication.UserCollection
				With objUserInfo
					If .IsEntry Then
						intEntryCount += 1
					End If

					If .IsError Then
						intErrorCount += 1
					End If
				End With
			Next

			' Empty slots are the limit minus entries and errors. Example: limit 100, 40 entries
			' and 3 errors give 57. The result goes negative when rows exceed the limit; for
			' instance, limit 0 with 2 entries gives -2.
			intEmptyCount = intMaxCount - (intEntryCount + intErrorCount)
		End Sub

		'''	<summary>認証データをカウントする関数。</summary>
		'''	<paramref name="objAuthentication">認証情報</paramref>
		'''	<paramref name="intOKCount">正常登録数</paramref>
		Public Shared Sub OKDataCount(ByVal objAuthentication As CAuthentication, _
		                              ByRef intOKCount As Integer)
			' Adds to the value passed in rather than resetting it, so callers must start
			' intOKCount at zero. A row counts only when it is an entry, not in error and not
			' deleted. The plain And operator evaluates all three properties for every row.
			For Each objUserInfo As CUserInfo In objAuthentication.UserCollection
				With objUserInfo
					If .IsEntry = True And .IsError = False And .IsDeleted = False Then
						intOKCount += 1
					End If
				End With
			Next
		End Sub

		'''	<summary>最大数を求める関数。</summary>
		'''	<paramref name="objAuthentication">認証情報</paramref>
		Public Shared Function GetMaxCount(ByVal objAuthentication As CAuthentication) As Integer
			' No user auth gives 0, whether or not tracks are on. User data without tracks is
			' capped at the device's MaxEntry. User auth with tracks uses AssignedAuthUser. CInt
			' throws if the chosen value is not numeric text.
			Dim intMaxCount As Integer = 0

			With objAuthentication.AuthSetting
				If .AuthMode.AuthType = "None" AndAlso .TrackMode.TrackType = "None" Then
					'認証無しかつトラック認証無しの時は0
					intMaxCount = 0
				ElseIf .AuthMode.AuthType = "None" Then
					'トラックデータのみの場合は上限は0(無制限がはいったときの対策)
					intMaxCount = 0
				ElseIf .TrackMode.TrackType = "None" Then
					'ユーザーデータのみの時は上限はエントリー数
					intMaxCount = CInt(objAuthentication.AuthCapability.MaxEntry)
				Else
					intMaxCount = CInt(.AuthMode.AssignedAuthUser)
				End If
			End With

			Return intMaxCount
		End Function

		''' <summary>
		''' Both IsEdited and IsError pass straight through to the collection's own properties of
		''' the same names.
		''' </summary>
		Public Shared Function IsEdited(ByVal objUserCollection As CUserInfoCollection) As Boolean
			Return objUserCollection.IsEdited
		End Function

		Public Shared Function IsError(ByVal objUserCollection As CUserInfoCollection) As Boolean
			Return objUserCollection.IsError
		End Function

		''' <summary>Device情報をユーザーリストへ登録（スキャンwithoutAuth）</summary>
		Public Shared Function AuthUser(ByVal objFromData As CUserInfoCollection, _
		                                ByVal objToData As CUserInfoCollection, _
		                                ByVal blnDoEnableInit As Boolean, _
		                                ByVal objDeviceInfo As CDevice) As Integer
			' Every source row is reset to Appended, prepared, and added to objToData, so the
			' return value always equals objFromData.Count. Source rows are changed in place
			' before they are added.
			Dim intModifyCount As Integer = 0

			For intLoop As Integer = 0 To objFromData.Count - 1

				'この設定でデバイスのユーザー情報をすべて初期化する
				objFromData.Item(intLoop).EditFlag = CEnumDefine.EEditFlag.Appended

				'Referグループ情報を初期化
				InitReferGroupList(objFromData.Item(intLoop))

				' With blnDoEnableInit, all print, send and function permissions are switched on
				' and counters are left alone. Otherwise permissions are left alone and every
				' counter in the five counter lists is set to "0".
				If blnDoEnableInit = True Then
					With objFromData.Item(intLoop).AuthUserSetting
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
                        End With
                    End With
                Else
                    With objFromData.Item(intLoop).AuthCounter
                        For Each item As CTypeCounter In .CopyCounterList : item.Count = "0" : Next
                        For Each item As CTypeCounter In .PrintCounterList : item.Count = "0" : Next
                        For Each item As CTypeCounter In .ScanFaxCounterList : item.Count = "0" : Next
                        For Each item As CTypeCounter In .TotalCounterList : item.Count = "0" : Next
                        For Each item As CTypeCounter In .TotalSizeCounterList : item.Count = "0" : Next
                    End With
                End If
                With objFromData.Item(intLoop).AuthUserSetting
                    ' TrackID is always cleared. TrackName survives only when tracks are visible
                    ' and a track with exactly that name exists on this device; otherwise it
                    ' becomes empty.
                    If IsVisibleTrackSetting(objDeviceInfo) = True Then
                        .TrackID = ""
                        .TrackName = GetTrackName(.TrackName, objDeviceInfo.DeviceData.Authentication.TrackCollection)
                    Else
                        .TrackID = ""
                        .TrackName = ""
                    End If
                End With

                ' Biometric data is always dropped. A Nothing AuthData becomes an empty string
                ' with size "0", so later Length and ToUpper calls in Validator receive a string.
                ' An existing value, even an empty one, is left unchanged.
                With objFromData.Item(intLoop)
                    With .AuthUserSetting
                        .BiometricAuthData = ""
                    End With
                    With .UserAuthData
                        If .AuthData Is Nothing Then
                            .AuthData = ""
                            .AuthDataSize = "0"
                        End If
                    End With
                End With

				' Rows are added in source order, after all the changes above.
				objToData.Add(objFromData.Item(intLoop))
				intModifyCount += 1
			Next

			Return intModifyCount
		End Function

		''' <summary>
		''' Runs DataCount and returns only the empty-slot figure, which can be negative as
		''' described there.
		''' </summary>
		Public Shared Function GetEmptyCount(ByVal objAuthentication As CAuthentication) As Integer
			Dim intMaxCount As Integer
			Dim intEntryCount As Integer
			Dim intEmptyCount As Integer
			Dim intErrorCount As Integer
			DataCount(objAuthentication, intMaxCount, intEntryCount, intEmptyCount, intErrorCount)
			Return intEmptyCount
		End Function

		''' <summary>リストヘッダーを作成する関数。</summary>
		''' <remarks></remarks>
		Public Shared Function CreateListColumns(ByVal IsMonochrom As Boolean) As MainControl.CListView.CListColumnCollection
			' Columns are added in SUBITEM_ order, each keyed by its constant. On a monochrome
			' device the color and black-and-white limit columns are skipped, so keys jump from
			' SUBITEM_TOTAL_LIMIT (10) to SUBITEM_BOX_OWNERNUMBER (13). From that point, a
			' column's place in the collection no longer equals its key.
			Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection
            With objListColumnCollection

                .Add(New MainControl.CListView.CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))	'"ステータス"
                .Add(New MainControl.CListView.CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_UserName", "", ""), 100, HorizontalAlignment.Left, True))	'"ユーザー名"
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ADDRESS, CResource.GetResource("ListColumn_UserAddress", "", ""), 90, HorizontalAlignment.Left, True))	'"所属"
                .Add(New MainControl.CListView.CListColumn(SUBITEM_PRINT_ENABLED, CResource.GetResource("ListColumn_FunctionLimit", "", ""), -2, HorizontalAlignment.Left, True))	'"制限解除"
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_COPY, CResource.GetResource("EnableCopy", "", ""), 90, HorizontalAlignment.Center, False))	'"制限解除　コピー"
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_SCAN, CResource.GetResource("EnableScan", "", ""), 90, HorizontalAlignment.Center, False))	'"制限解除　スキャン"
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_FAX, CResource.GetResource("EnableFaxSend", "", ""), 90, HorizontalAlignment.Center, False))	'"制限解除　FAXスキャン"
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_BOX, CResource.GetResource("EnableBox", "", ""), 90, HorizontalAlignment.Center, False))	'"制限解除　Box"
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_PRINT, CResource.GetResource("EnablePrint", "", ""), 90, HorizontalAlignment.Center, False))	'"制限解除　プリント"
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_PRINT_SEND, CResource.GetResource("EnablePrintSend", "", ""), 90, HorizontalAlignment.Center, False))	'"制限解除　プリント送信"
                .Add(New MainControl.CListView.CListColumn(SUBITEM_TOTAL_LIMIT, CResource.GetResource("ListColumn_TotalLimit", "", ""), 90, HorizontalAlignment.Left, True))	'"総枚数上限値(制限)"
                If Not IsMonochrom Then
                    .Add(New MainControl.CListView.CListColumn(SUBITEM_COLOR_LIMIT_MANAGE, CResource.GetResource("ListColumn_ColorLimit", "", ""), 90, HorizontalAlignment.Left, True))	'"カラー上限値(制限)"
                    .Add(New MainControl.CListView.CListColumn(SUBITEM_BW_LIMIT_MANAGE, CResource.GetResource("ListColumn_BwLimit", "", ""), 90, HorizontalAlignment.Left, True))	'"白黒上限値(制限)"
                End If
                .Add(New MainControl.CListView.CListColumn(SUBITEM_BOX_OWNERNUMBER, CResource.GetResource("ListColumn_BoxNumber", "", ""), 90, HorizontalAlignment.Left, True))	'"BOX番号(制限)"
                .Add(New MainControl.CListView.CListColumn(SUBITEM_BOX_LIMIT_MANAGE, CResource.GetResource("ListColumn_BoxLimit", "", ""), 90, HorizontalAlignment.Left, True))	'"BOX上限値(制限)"
                .Add(New MainControl.CListView.CListColumn(SUBITEM_SCANTOUSB_LIMIT_MANAGE, CResource.GetResource("ListColumn_ScanToUSBSend", "", ""), 90, HorizontalAlignment.Center, False))	'"USB送信"
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ADDRESSMANUALINPUT_MANAGE, CResource.GetResource("EnableAddressManualInput", "", ""), 90, HorizontalAlignment.Center, False))	'"アドレス帳登録"

                'Device List
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLE_AUTHDEVICE, CResource.GetResource("ListColumn_EnableAuthDevice", "", ""), 250, HorizontalAlignment.Center, False))	'"有効認証デバイス"

                'Mobile Print
                .Add(New MainControl.CListView.CListColumn(SUBITEM_MOBILE_PRINT, CResource.GetResource("ListColumn_MobilePrint", "", ""), 90, HorizontalAlignment.Center, False))	'"モバイルプリント"
                'Web Browser
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLE_WEBBROWSER, CResource.GetResource("ListColumn_EnableWebBrowser", "", ""), 90, HorizontalAlignment.Center, False))	'"Web Browser"
                'File Upload
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLE_FILEUPLOAD, CResource.GetResource("ListColumn_EnableFileUpload", "", ""), 90, HorizontalAlignment.Center, False))	'"File Upload"
                'File Download
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLE_FILEDOWNLOAD, CResource.GetResource("ListColumn_EnableFileDownload", "", ""), 90, HorizontalAlignment.Center, False))	'"File Download"

                'USB to Box
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLE_USBTOBOX, CResource.GetResource("EnableUSBtoBox", "", ""), 90, HorizontalAlignment.Center, False))	'"USBtoBox"
                'account stop
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ACCOUNT_STOP, CResource.GetResource("AccountStop", "", ""), 90, HorizontalAlignment.Center, False))	'"アカウント停止解除"

            End With

            Return objListColumnCollection
        End Function

		'''	<summary>リストヘッダーの初期化関数。</summary>
		''' <remarks></remarks>
		Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, _
		                                   ByVal lstView As ListView)
			' ListView.Clear removes all items as well as all columns, so rows must be reloaded
			' after this call. Each column then adds itself to the view in collection order.
			With lstView
				.Clear()
				For Each objListColumn As MainControl.CListView.CListColumn In objListColumnCollection
					' Column order in the view follows the collection, so it matches what
					' CreateListColumns built.
					objListColumn.AddColumn(.Columns)
				Next
			End With
		End Sub

		''' <summary>
		''' Password rules apply only under the high security level or when password agreement is
		''' on. Otherwise any password passes, even an empty one.
		''' </summary>
		Public Shared Function SecurityValidator(ByVal objUserInfo As CUserInfo, ByVal objSecurity As CSecurity) As Boolean
			If objSecurity.IsSerurityLevelHigh _
			OrElse objSecurity.IsPasswordAgreement Then
				Dim _Password As String = objUserInfo.AuthUserSetting.Password
				If PasswordAgreementOk(_Password, objSecurity.MinPasswordLength) = False Then
					Return False
				End If
			End If

			Return True
		End Function

		''' <summary>
		''' Validate Password
		''' </summary>
		''' <param name="_Password"></param>
		''' <param name="sMinPasswordLength"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function PasswordAgreementOk(ByVal _Password As String, ByVal sMinPasswordLength As String) As Boolean
			' If MinPasswordLength is not integer text, TryParse leaves the minimum at 0. The
			' password must be non-empty, at least the minimum length, and not a single character
			' repeated. Example: with "6", "abc" fails on length, "aaaaaa" fails as all one
			' character, and "aaaaab" passes.
			Dim iMinPasswordLength As Integer
			Integer.TryParse(sMinPasswordLength, iMinPasswordLength)
			If String.IsNullOrEmpty(_Password) Then
				Return False
			End If

			If _Password.Length < iMinPasswordLength Then
				Return False
			End If

			'パスワードが全て同一かをチェック
			Dim c As Char = _Password.Chars(0)
			' New String(c, Length) builds the all-same string to compare with; for example,
			' "xxxx" for a four-character password starting with x.
			If _Password.Equals(New String(c, _Password.Length)) Then
				Return False
			End If
			Return True
		End Function

		''' -----------------------------------------------------------------------------
		''' <summary>
		''' 貼付き.
		''' </summary>
		''' <param name="objClipDeviceManagementInfo">貼付き元.</param>
		''' <param name="objClipUserCollection">貼付き元.</param>
		''' <param name="objMyDeviceInfo">貼付き先.</param>
		''' <param name="objMyDeviceManagementInfo">貼付き先.</param>
		''' <returns>UserInfoCollection</returns>
		''' -----------------------------------------------------------------------------
		Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
												ByVal objClipUserCollection As CUserInfoCollection, _
												ByVal objMyDeviceInfo As CDevice, _
												ByVal objMyDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As CUserInfoCollection
			' A clipboard user is kept only if neither its user name nor its card ID clashes with
			' a user already on the target device; -1 as the list index compares every row. Kept
			' users are rebuilt through PasteItem and then adapted to the target device's auth
			' mode, tracks, card settings and color capability.
			Dim objUserInfoCollection As New CUserInfoCollection
			For Each objClipUserInfo As CUserInfo In objClipUserCollection
				'重複検査
				If IsDuplicate(objClipUserInfo, -1, objMyDeviceInfo.DeviceData.Authentication.UserCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting) = False AndAlso _
				   IsDuplicate_IcCard(objClipUserInfo, -1, objMyDeviceInfo.DeviceData.Authentication.UserCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting) = False Then
					Dim objUserInfo As CUserInfo = PasteItem(objClipUserInfo)
					If objUserInfo IsNot Nothing Then
						'サーバー認証の場合,パスワードをクリアする。
						If objMyDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
							objUserInfo.AuthUserSetting.Password = ""
						End If

						'TrackSetting

						If IsVisibleTrackSetting(objMyDeviceInfo) = True Then
							' The track name is kept only when tracks are visible and the name
							' exists on the target device; otherwise it becomes empty.
							objUserInfo.AuthUserSetting.TrackName = GetTrackName(objUserInfo.AuthUserSetting.TrackName, objMyDeviceInfo.DeviceData.Authentication.TrackCollection)
						Else
							objUserInfo.AuthUserSetting.TrackName = ""
						End If

						'UserAuthData
						With objMyDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting
							' Card data is kept only when both target and source use CardAuth and
							' the source card type equals either card type the target accepts
							' (CardType or CardType2). In every other case all card fields are
							' cleared and the size is reset to "0".
							If .DeviceAuthMethod = "CardAuth" AndAlso _
							   (objClipUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth" AndAlso _
								(.CardAuthSetting.CardType = objClipUserInfo.UserAuthData.CardType OrElse _
								 .CardAuthSetting.CardType2 = objClipUserInfo.UserAuthData.CardType _
								)
								) Then

								'nop.

							Else
								objUserInfo.UserAuthData.AuthData = ""
								objUserInfo.UserAuthData.AuthData2 = ""
								objUserInfo.UserAuthData.CardType = ""
								objUserInfo.UserAuthData.AuthDataSize = "0"
								objUserInfo.UserAuthData.DeviceAuthMethod = ""

							End If

						End With
						'制限値
						With objUserInfo
                            ' Limits are normalized against the target's IsMonoMachine, so pasting
                            ' onto a monochrome device turns color and black-and-white limits off.
                            Call InitLimitValue(.AuthUserSetting, objMyDeviceInfo.IsMonoMachine)
                        End With
                        'Add

						objUserInfoCollection.Add(objUserInfo)
					End If
				End If
			Next

			Return objUserInfoCollection
		End Function

		''' <summary>
		''' トラック名を取得する。
		''' </summary>
		''' <param name="strClipTrackName">クリップ中のトラック名</param>
		''' <param name="objMyTrackCollection">現在のデバイス情報のトラックコレクション</param>
		''' <returns>トラック名</returns>
		''' <remarks></remarks>
		Private Shared Function GetTrackName(ByVal strClipTrackName As String, _
												ByVal objMyTrackCollection As CTrackInfoCollection) As String
			'クリップ中のTrackNameと合うTrackNameが存在する場合はそのトラック名
			'存在しない場合は空文字を返す
			Dim strTrackName As String = ""
			' Returns the clipboard name only when a track in the collection has exactly that
			' name, and "" otherwise. It expects a non-Nothing collection, which
			' IsVisibleTrackSetting checks at both call sites.
			For Each objTrack As CTrackInfo In objMyTrackCollection
				If objTrack.TrackSetting.TrackName = strClipTrackName Then
					strTrackName = strClipTrackName
					Exit For
				End If
			Next

			Return strTrackName
		End Function

		''' <summary>
		''' 貼付き処理における値設定メソッド.
		''' </summary>
		''' <param name="objClipUserInfo">クリップ情報</param>
		''' <returns>ユーザー情報</returns>
		''' <remarks></remarks>
		Private Shared Function PasteItem(ByVal objClipUserInfo As CUserInfo) As CUserInfo
			' Builds a new CUserInfo from the clipboard row. Settings and auth data come through
			' their Copy members. Of the counter, only AuthNo and UserType are taken, so the
			' clipboard row's counter lists are not carried over. EditFlag and ExecuteCounterClear
			' are taken as they are.
			Dim objUserInfo As New CUserInfo

			With objUserInfo

				'認証ユーザー設定値
				.AuthUserSetting = objClipUserInfo.AuthUserSetting.Copy

				'認証カウンター
				With .AuthCounter
					.AuthNo = objClipUserInfo.AuthCounter.AuthNo
					.UserType = objClipUserInfo.AuthCounter.UserType
				End With

				.EditFlag = objClipUserInfo.EditFlag
				.ExecuteCounterClear = objClipUserInfo.ExecuteCounterClear
				.UserAuthData = objClipUserInfo.UserAuthData.Copy

			End With

			Return objUserInfo
		End Function

        ''' <summary>
        ''' 制限値の初期化
        ''' </summary>
        ''' <param name="objAuthUserSetting"></param>
        ''' <param name="IsMonochrome">白黒機フラグ</param>
        ''' <remarks></remarks>
        Private Shared Sub InitLimitValue(ByRef objAuthUserSetting As CAuthUserSetting, ByVal IsMonochrome As Boolean)
            ' A limit that is switched off is stored as "0". On a monochrome device, color and
            ' black-and-white limits are forced off and set to "0" even when they were on. The
            ' total print limit and the box number limit depend only on their own switch. Example:
            ' ColorPrint on with "500" on a monochrome device ends off with "0".
            With objAuthUserSetting

                '制限なしは０をセットする
                If .TotalPrint.IsLimitOn = False Then
                    .TotalPrint.Limit = "0"
                End If

                If .ColorPrint.IsLimitOn = False Then
                    .ColorPrint.Limit = "0"
                Else
                    '白黒機専用
                    If IsMonochrome = True Then
                        .ColorPrint.IsLimitOn = False
                        .ColorPrint.Limit = "0"
                    End If
                End If
                If .BwPrint.IsLimitOn = False Then
                    .BwPrint.Limit = "0"
                Else
                    '白黒機専用
                    If IsMonochrome = True Then
                        .BwPrint.IsLimitOn = False
                        .BwPrint.Limit = "0"
                    End If
                End If

                '機能制限
                If .BoxNumberLimit.IsLimitOn = False Then
                    .BoxNumberLimit.Limit = "0"
                End If

            End With
        End Sub

        ''' <summary>全データへのデフォルト出力をします。</summary>
        ''' <param name="objUserCollection"></param>
        ''' <remarks></remarks>
        Public Shared Sub SettingDefaultCollection(ByVal objUserCollection As CUserInfoCollection)
            ' Replaces each limit text that is not numeric with "0"; numeric text, decimals
            ' included, is kept. Example: "" and "abc" become "0", while "1.5" stays. A Nothing
            ' row ends the whole pass, so rows after it are not touched.
            For Each objUserInfo As CUserInfo In objUserCollection
				
				If objUserInfo Is Nothing Then
					Exit Sub
				End If

				With objUserInfo.AuthUserSetting
					If Not IsNumeric(.TotalPrint.Limit) Then
						.TotalPrint.Limit = "0"
					End If

					If Not IsNumeric(.ColorPrint.Limit) Then
						.ColorPrint.Limit = "0"
					End If
					If Not IsNumeric(.BwPrint.Limit) Then
						.BwPrint.Limit = "0"
					End If
					If Not IsNumeric(.BoxNumberLimit.Limit) Then
						.BoxNumberLimit.Limit = "0"
					End If

				End With
			Next
		End Sub

        ''' <summary>
        ''' GetReferLevelItemList
        ''' </summary>
        ''' <param name="blnMultiEdit"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetReferLevelItemList(ByVal blnMultiEdit As Boolean) As ArrayList
            ' Each item pairs a level value from "0" to "5" with its display text. With
            ' blnMultiEdit, a blank item comes first, so level n sits at index n+1 instead of n.
            Dim arlItem As New ArrayList
            With arlItem
                If blnMultiEdit = True Then
                    .Add(New CComboBoxListItem("", ""))
                End If

                .Add(New CComboBoxListItem("0", CResource.GetResource("UserReferLevel_0", "", "")))
                .Add(New CComboBoxListItem("1", CResource.GetResource("UserReferLevel_1", "", "")))
                .Add(New CComboBoxListItem("2", CResource.GetResource("UserReferLevel_2", "", "")))
                .Add(New CComboBoxListItem("3", CResource.GetResource("UserReferLevel_3", "", "")))
                .Add(New CComboBoxListItem("4", CResource.GetResource("UserReferLevel_4", "", "")))
                .Add(New CComboBoxListItem("5", CResource.GetResource("UserReferLevel_5", "", "")))
            End With
            Return arlItem
        End Function

        ''' <summary>
        ''' GetUserBoxCount
        ''' </summary>
        ''' <param name="strUserName"></param>
        ''' <param name="strServerName"></param>
        ''' <param name="objUserBoxList"></param>
        ''' <param name="blnAuthTypeServer"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetUserBoxCount(ByVal strUserName As String, ByVal strServerName As String, ByVal objUserBoxList As Device.Box.CUserBoxList, ByVal blnAuthTypeServer As Boolean) As Integer
            ' Counts boxes whose attribute is Private or PrivateAndPublic and whose creator name
            ' equals strUserName exactly. Under server auth the box's server name must also match
            ' strServerName; otherwise the server name is ignored.
            Dim intUserBoxCount As Integer = 0
            For Each objBoxInfo As Device.Box.CBoxInfo In objUserBoxList
                With objBoxInfo
                    If (.ComInf.BoxAttribute.Attribute = "Private" Or .ComInf.BoxAttribute.Attribute = "PrivateAndPublic") AndAlso .CreateInf.UserName = strUserName Then
                        If blnAuthTypeServer = True Then
                            If .ServerName = strServerName Then
                                intUserBoxCount += 1
                            End If
                        Else
                            intUserBoxCount += 1
                        End If
                    End If
                End With
            Next
            Return intUserBoxCount
        End Function

        ''' <summary>
        ''' Counts boxes whose attribute is exactly "Public"; PrivateAndPublic boxes are not counted
        ''' here.
        ''' </summary>
        Public Shared Function GetPublicBoxCount(ByVal objUserBoxList As Device.Box.CUserBoxList, ByVal blnAuthTypeServer As Boolean) As Integer
            Dim intPublicBoxCount As Integer = 0
            For Each objBoxInfo As Device.Box.CBoxInfo In objUserBoxList
                With objBoxInfo
                    If .ComInf.BoxAttribute.Attribute = "Public" Then
                        intPublicBoxCount += 1
                    End If
                End With
            Next
            Return intPublicBoxCount
        End Function

        ''' <summary>
        ''' InitReferGroupList
        ''' </summary>
        ''' <param name="objUserInfo"></param>
        ''' <remarks></remarks>
        Public Shared Sub InitReferGroupList(ByVal objUserInfo As CUserInfo)
            ' Makes sure the refer group list exists. Only when the list is empty does it fill it
            ' with groups numbered "1" to "20", the value of SUBITEM_ENABLE_FILEUPLOAD. A list
            ' that already holds entries is left unchanged, even if it is shorter.
            With objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting
                If .ReferGroupList Is Nothing Then
                    .ReferGroupList = New Device.UserAuth.Parameter.CUserReferGroupCollection
                End If

                Dim objReferGroup As Device.UserAuth.Parameter.CUserReferLicenceGroup
                Dim intLoop As Integer
                If .ReferGroupList.Count = 0 Then
                    For intLoop = 1 To SUBITEM_ENABLE_FILEUPLOAD
                        objReferGroup = New Device.UserAuth.Parameter.CUserReferLicenceGroup
                        objReferGroup.ReferGroupNo = intLoop.ToString
                        .ReferGroupList.Add(objReferGroup)
                    Next
                End If
            End With
        End Sub

        ''' <summary>
        ''' IsDuplicate_IcCard 単票用
        ''' </summary>
        ''' <param name="objUserInfo">ICカードが重複かをチェックする認証ユーザー情報</param>
        ''' <param name="intListIndex"></param>
        ''' <param name="objUserDataCollection">保存されているユーザーデータ</param>
        ''' <param name="objAuthSetting">認証設定情報</param>
        ''' <returns>True:重複している、False:重複していない</returns>
        ''' <remarks></remarks>
        Public Shared Function IsDuplicate_IcCard(ByVal objUserInfo As CUserInfo, ByVal intListIndex As Integer, ByVal objUserDataCollection As CUserInfoCollection, ByVal objAuthSetting As DataObjectV67.Device.UserAuth.CAuthSetting) As Boolean
            ' Passing -1 as intListIndex checks against every row, as GetPasteEnableData does. The
            ' search stops at the first hit.
            Dim blnResult As Boolean = False
            Dim intLoop As Integer
            With objUserDataCollection
                For intLoop = 0 To .Count - 1
                    With .Item(intLoop)
                        ' Card IDs are compared ignoring case here, as in Validator. Only rows
                        ' using CardAuth with a non-empty ID and the same card type count.
                        If intLoop <> intListIndex AndAlso _
                           .IsDeleted = False AndAlso _
                           .UserAuthData.DeviceAuthMethod = "CardAuth" AndAlso _
                           .UserAuthData.AuthData <> "" AndAlso _
                           String.Equals(.UserAuthData.AuthData, objUserInfo.UserAuthData.AuthData, StringComparison.OrdinalIgnoreCase) AndAlso _
                           .UserAuthData.CardType = objUserInfo.UserAuthData.CardType Then
                            blnResult = True
                            Exit For
                        End If
                    End With
                Next
            End With
            Return blnResult
        End Function

        ''' <summary>
        ''' IsDuplicate_IcCard 複数削除用
        ''' </summary>
        ''' <param name="objFromData"></param>
        ''' <param name="objToData"></param>
        ''' <param name="DeviceAuthMethod"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsDuplicate_IcCard(ByVal objFromData As CUserInfoCollection, ByRef objToData As CUserInfoCollection, ByRef DeviceAuthMethod As String) As Boolean
            ' Compares every source row with every non-deleted target row; only target rows are
            ' skipped when deleted. When a source row's non-empty card ID matches a target's ID
            ' ignoring case, with the same card type, the source AuthData is cleared and the
            ' result becomes True. Nothing matches unless DeviceAuthMethod is "CardAuth".
            Dim blnResult As Boolean = False
            Dim intLoop As Integer
            Dim ctrl As Integer
            With objFromData
                For intLoop = 0 To .Count - 1
                    With .Item(intLoop)
                        For ctrl = 0 To objToData.Count - 1
                            If objToData.Item(ctrl).IsDeleted Then
                                Continue For
                            End If
                            If DeviceAuthMethod = "CardAuth" AndAlso _
                               .UserAuthData.AuthData <> "" AndAlso _
                               .UserAuthData.AuthData.ToUpper() = objToData.Item(ctrl).UserAuthData.AuthData.ToUpper() AndAlso _
                               .UserAuthData.CardType = objToData.Item(ctrl).UserAuthData.CardType Then
                                blnResult = True
                                ' Once cleared, the ID is empty and fails the non-empty test, so
                                ' this source row matches no further targets.
                                .UserAuthData.AuthData = ""
                            End If

                        Next
                    End With
                Next
            End With
            Return blnResult
        End Function

		''' <summary>
		''' Update for Reffer
		''' </summary>
		''' <param name="objUserInfoList">GlobalControl.Instance.Information.DeviceData.Authentication.UserCollection</param>
		''' <param name="objReferLicenceSetting">GlobalControl.Instance.Information.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting</param>
		''' <remarks></remarks>
		Public Shared Sub updateForReffer(ByVal objUserInfoList As Device.UserAuth.CUserInfoCollection, ByVal objReferLicenceSetting As Device.AdminSetting.Permanent.CReferLicenceSetting)
			' Turns each user's refer group permission into a refer level. intFlag records the
			' starting state: 2 when the level is enabled, plus 1 when the group is enabled,
			' giving a value from 0 to 3. Users with no ReferLicence or no group list are skipped.
			Dim intLoop1 As Integer
			For Each objUserInfo As Device.UserAuth.CUserInfo In objUserInfoList
				If objUserInfo.AuthUserSetting.ReferLicence IsNot Nothing AndAlso objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList IsNot Nothing Then
					Dim objAdmin As Device.AdminSetting.Permanent.CReferLicenceSetting = objReferLicenceSetting
					Dim intFlag As Integer = 0
					Dim dblValue As Integer = 0
					Dim dblMax As Integer = 0
					If objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = True Then
						intFlag = 2
					End If
					If objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.IsEnableReferGroup = True Then
						intFlag += 1
					End If

					' Group permission and every enabled group entry are switched off. The largest
					' numeric ReferPossibleLevel found for those enabled groups becomes the
					' candidate level, dblMax.
					objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.IsEnableReferGroup = False
					For intLoop1 = 0 To objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count - 1
						If objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(intLoop1).IsEnable = True Then
							objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(intLoop1).IsEnable = False
							If IsNumeric(objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(intLoop1).ReferGroupNo) Then
								Dim intPos As Integer = CInt(objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(intLoop1).ReferGroupNo)
								' An entry adds nothing when its group number is not numeric or
								' exceeds the admin list's count, or when the possible level is
								' not numeric. dblMax stays 0 when no entry qualifies.
								If objAdmin.ReferLicenceGroupList.Count >= intPos Then
									If IsNumeric(objAdmin.ReferLicenceGroupList(intLoop1).ReferPossibleLevel) Then
										dblValue = CInt(objAdmin.ReferLicenceGroupList(intLoop1).ReferPossibleLevel)
										If dblMax < dblValue Then
											dblMax = dblValue
										End If
									End If
								End If
							End If
						End If
					Next

					' Group only (1): the level is enabled and set to the candidate, for example
					' "0" when no group qualified. Both (3): the level becomes the larger of its
					' current numeric value and the candidate; current "2" with candidate 4 gives
					' "4". Level only (2) or neither (0): the level is untouched, though groups
					' were still switched off above.
					If intFlag = 1 Then
						objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = True
						objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = CStr(dblMax)
					ElseIf intFlag = 3 Then
						If IsNumeric(objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel) Then
							dblValue = CInt(objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel)
							If dblMax < dblValue Then
								dblMax = dblValue
							End If
						End If
						objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = CStr(dblMax)
					End If
					objAdmin = Nothing
				End If
			Next
		End Sub

#End Region

	End Class
End Namespace
