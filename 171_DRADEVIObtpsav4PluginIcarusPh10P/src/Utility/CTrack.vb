' Validates, counts, copies and displays the tracking accounts that a device keeps for its user
' authentication. Every member is Shared, and all state lives in the passed collections, their
' EditFlag values and the Define.Validater fields. Validator is the check for a single row,
' running the password rules, then the security policy, then the duplicate test.
' ImportDataValidator and AllValidator call it for each row of a list and record the outcome in
' EditFlag rather than returning it. Limit normalization (InitLimitValue), slot counting
' (DataCount, GetMaxCount), paste filtering (GetPasteEnableData) and ListView column setup
' (CreateListColumns, ResetListColumns) each work on the same CTrackInfo collections.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library


Namespace Utility
''' <summary>
''' The SUBITEM_ constants number the list columns 0 to 14, and CreateListColumns tags each column
''' with one of them.
''' </summary>
Public Class CTrack

#Region "定数定義(ListView用列定義)"

	''' <summary>
	''' 編集モード列
	''' </summary>
	Public Const SUBITEM_EDIT_MODE As Integer = 0

	''' <summary>
	''' 名称列
	''' </summary>
	Public Const SUBITEM_NAME As Integer = 1

	''' <summary>
	''' 印刷許可列
	''' </summary>
	Public Const SUBITEM_PRINT_ENABLED As Integer = 2

	''' <summary>
	''' コピー許可列
	''' </summary>
	Public Const SUBITEM_ENABLED_COPY As Integer = 3

	''' <summary>
	''' スキャン許可列
	''' </summary>
	Public Const SUBITEM_ENABLED_SCAN As Integer = 4

	''' <summary>
	''' FAX送信許可列
	''' </summary>
	Public Const SUBITEM_ENABLED_FAX As Integer = 5

	''' <summary>
	''' 印刷許可列
	''' </summary>
	Public Const SUBITEM_ENABLED_PRINT As Integer = 6

	''' <summary>
	''' 印刷、送信許可列
	''' </summary>
	Public Const SUBITEM_ENABLED_PRINT_SEND As Integer = 7

	''' <summary>
	''' トータルページ数制限
	''' </summary>
	Public Const SUBITEM_TOTAL_LIMIT As Integer = 8

	''' <summary>
	''' カラー印刷制限
	''' </summary>
	Public Const SUBITEM_COLOR_LIMIT_MANAGE As Integer = 9

	''' <summary>
	''' 白黒印刷制限
	''' </summary>
	Public Const SUBITEM_BW_LIMIT_MANAGE As Integer = 10

	''' <summary>
	''' パスワード
	''' </summary>
	Public Const SUBITEM_PASSWORD As Integer = 11

	''' <summary>
	''' オーナー番号
	''' </summary>
	Public Const SUBITEM_BOX_OWNERNUMBER As Integer = 12

	''' <summary>
	''' Box使用許可
	''' </summary>
	Public Const SUBITEM_BOX_LIMIT_MANAGE As Integer = 13

	''' <summary>
	''' アカウント停止する
	''' </summary>
	Public Const SUBITEM_ACCOUNT_STOP As Integer = 14

#End Region

#Region "Validator"

	''' <summary>
	''' エラー入力チェック
	''' </summary>
	''' <param name="objAuthSetting">認証情報</param>
	''' <param name="objSecurity">セキュリティ情報</param>
	''' <param name="objTrackInfo">入力対象のトラック情報</param>
	''' <param name="intListIndex">対象行のインデックス</param>
	''' <param name="objTrackCollection">一覧のトラック情報</param>
	''' <param name="strErrorResource">エラーリソース名</param>
	''' <returns>True:正常　False:異常</returns>
	Public Shared Function Validator(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting, _
	ByVal objSecurity As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CSecurity, _
	ByRef objTrackInfo As CTrackInfo, _
	ByVal intListIndex As Integer, _
	ByVal objTrackCollection As CTrackInfoCollection, _
	ByRef strErrorResource As String) As Boolean

		' The error key is cleared first, so a row that passes returns an empty key instead of a
		' value left over from an earlier call.
		strErrorResource = ""

		' パスワード
		If Not Define.Validater.Execute(objAuthSetting, objTrackInfo.TrackSetting) Then
			' Execute leaves its failure details in shared Define.Validater state, and the next
			' line reads them to build the resource key. The flag has to be set here because
			' callers such as ImportDataValidator ignore the Boolean result.
			objTrackInfo.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnError
			strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
			Return False
		End If

		' 入力情報のエラーチェック
		If SecurityValidator(objTrackInfo, objSecurity) = False Then
			' This is reached only when the basic password check passed but the security policy
			' rejected the password. The password field is blamed, and the same resource key is
			' used for every cause, whether the password is too short or is one repeated
			' character.
			Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackPassword
			objTrackInfo.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnError
			strErrorResource = "Error_PasswordAgreement_Variable"
			Return False
		End If

		' 重複エラーの判定
		' 重複している場合 True
		If IsDuplicate(objTrackInfo, intListIndex, objTrackCollection, objAuthSetting.TrackMode.TrackType) Then
			' A duplicate is flagged OnErrorDuplicate, not OnError. The field blamed depends on the
			' tracking type.
			objTrackInfo.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			' The exact string "Password" selects password mode, and IsDuplicate is given the same
			' TrackType value. Any other value, including "None", is treated as name-based
			' tracking.
			If objAuthSetting.TrackMode.TrackType = "Password" Then
				Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackPassword
				strErrorResource = "ValidateError_PasswordDuplicated"
			Else
				Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackName
				strErrorResource = "ValidateError_TrackNameDuplicated"
			End If
			Return False
		End If

		' 正常終了
		Return True
	End Function

	''' <summary>
	''' インポートデータ用エラー入力チェック
	''' </summary>
	''' <param name="objAuthSetting">認証情報</param>
	''' <param name="objSecurity">セキュリティ情報</param>
	''' <param name="objTrackCollection">一覧のトラック情報</param>
	''' <param name="IsMonochrome">モノクロ機かどうか</param>
	Public Shared Sub ImportDataValidator(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting, _
	ByVal objSecurity As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CSecurity, _
	ByVal objTrackCollection As CTrackInfoCollection, _
	ByVal IsMonochrome As Boolean _
)

		' The key is overwritten for each row and never read afterwards, because only EditFlag
		' carries the result out of this method.
		Dim strErrorResource As String = ""
		Dim index As Integer = 0

		' Rows are visited in collection order so that index always equals the row's position,
		' which is the value IsDuplicate uses to skip the row itself.
		For Each objTrackInfo As CTrackInfo In objTrackCollection
			Select Case objTrackInfo.EditFlag
				Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended

					'IMPORTモードの場合は下限値を"0"に設定する。
					If Not (objTrackInfo Is Nothing) Then
						' Limits are normalized before validation, so a limit that is switched
						' off, or a colour or BW limit on a monochrome device, is validated as
						' "0".
						InitLimitValue(objTrackInfo.TrackSetting, IsMonochrome)
					End If

					' The Boolean result is discarded. A failed row keeps OnError or
					' OnErrorDuplicate, and a passing row stays Appended.
					Validator(objAuthSetting, objSecurity, objTrackInfo, index, objTrackCollection, strErrorResource)
			End Select

			' The index advances for every row, not only Appended rows, so IsDuplicate skips the
			' correct position.
			index += 1
		Next

	End Sub

	''' <summary>
	''' 一括入力用入力チェック
	''' </summary>
	''' <param name="objAuthSetting">認証情報</param>
	''' <param name="objSecurity">セキュリティ情報</param>
	''' <param name="objTrackCollection">一覧のトラック情報</param>
	''' <param name="objOriginalTrackCollection">元データのトラック情報</param>
	''' <param name="IsMonochrome">モノクロ機かどうか</param>
	Public Shared Sub AllValidator(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting, _
	ByVal objSecurity As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CSecurity, _
	ByVal objTrackCollection As CTrackInfoCollection, _
	ByVal objOriginalTrackCollection As CTrackInfoCollection, _
	ByVal IsMonochrome As Boolean _
)
		' The resource key is discarded as in ImportDataValidator. Callers see the outcome only
		' through each row's EditFlag.
		Dim strErrorResource As String = ""
		Dim Index As Integer = 0
		With objTrackCollection
			' Rows are indexed by position both here and in objOriginalTrackCollection, so row
			' Index is compared with original row Index.
			For Index = 0 To .Count - 1

				If Not (objTrackCollection(Index) Is Nothing) Then
					' Normalization runs for every non-null row, Deleted rows included, and it
					' runs before validation, so the Equals comparison with the original sees the
					' normalized limits.
					InitLimitValue(objTrackCollection(Index).TrackSetting, IsMonochrome)
				End If

				'IF エディットフラグが[Delete]ではない
				If .Item(Index).EditFlag <> DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted Then
					'Then 入力チェックを行う
					If Validator(objAuthSetting, objSecurity, objTrackCollection(Index), Index, objTrackCollection, strErrorResource) Then

						'元データに指定行が存在する場合
						If (Index <= objOriginalTrackCollection.Count - 1) Then
							'元データと同一の場合は編集しない(Registered)
							If (.Item(Index).Equals(objOriginalTrackCollection.Item(Index))) Then
								' Rows that pass validation are reclassified by position against
								' the original list. This is only correct while row order matches
								' the original collection. Rows that fail keep the OnError or
								' OnErrorDuplicate flag set by Validator.
								.Item(Index).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
								'ELSE エディットモード＝編集
							Else
								' A row that passes validation but differs from the original row
								' at the same position becomes Modified, even if its earlier flag
								' was Appended or OnError.
								.Item(Index).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
							End If
							'元データに存在しない場合
							'Then 新規追加(Appended)とする
						Else
							' Rows past the end of the original list, for example row 5 when the
							' original has 5 rows (indices 0 to 4), are new and become Appended.
							.Item(Index).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
						End If
					End If
				End If
			Next
		End With
	End Sub

#End Region

#Region "Method"

	''' <summary>
	''' 重複チェック
	''' </summary>
	''' <param name="objTrackInfo">入力データ</param>
	''' <param name="intListIndex">対象行のインデックス</param>
	''' <param name="objTrackDataCollection">現在の一覧情報</param>
	''' <param name="strTrackType">トラックタイプ</param>
	''' <returns>True:データの重複あり　False:データの重複なし</returns>
	Public Shared Function IsDuplicate(ByVal objTrackInfo As CTrackInfo, ByVal intListIndex As Integer, _
	ByVal objTrackDataCollection As CTrackInfoCollection, ByVal strTrackType As String) As Boolean

		'戻り値　True:重複あり, False:重複なし
		Dim blnResult As Boolean = False

		'For (アカウント番号数分)
		With objTrackDataCollection
			Dim Index As Integer
			' The whole list is scanned, skipping the row at intListIndex and any deleted row.
			' Passing -1 (as GetPasteEnableData does) skips no row, so every live row is compared.
			For Index = 0 To (.Count - 1)
				Dim objData As CTrackInfo = .Item(Index)
				'@[発見したアカウント情報は一覧の入力対象行ではない]
				'か つ
				'A[発見したアカウント情報は削除対象行ではない]
				If Index <> intListIndex AndAlso objData.IsDeleted = False Then
					'トラックタイプがパスワードの場合はパスワードの重複チェック
					If strTrackType = "Password" Then
						'発見したアカウント情報のパスワードが入力対象のアカウント情報のパスワードと
						'一致している場合 Then 戻り値　True:重複あり
						If objData.TrackSetting.TrackPassword = "" Then
						ElseIf objData.TrackSetting.TrackPassword = objTrackInfo.TrackSetting.TrackPassword Then
							' The first match ends the scan. A stored password that is empty never
							' counts as a match, so several rows with blank passwords are not
							' reported as duplicates of each other.
							blnResult = True
							Exit For
						End If
					Else
						' Name mode applies the same rule as password mode: an empty stored name
						' never matches, and otherwise the strings must be equal.
						If objData.TrackSetting.TrackName <> "" AndAlso objData.TrackSetting.TrackName = objTrackInfo.TrackSetting.TrackName Then
							blnResult = True
							Exit For
						End If
					End If
				End If
			Next Index
		End With

		' False means no other live row holds the same non-empty key. An empty collection returns
		' False.
		Return blnResult
	End Function

	''' <summary>
	''' データカウント
	''' </summary>
	''' <param name="objAuthentication">認証情報</param>
	''' <param name="intMaxCount">アカウント数</param>
	''' <param name="intEntryCount">設定数</param>
	''' <param name="intEmptyCount">未設定数</param>
	''' <param name="intErrorCount">エラー数</param>
	Public Shared Sub DataCount(ByVal objAuthentication As DRADEVIO.bt.psa.v4.DataObjectV65.Device.CAuthentication, _
	ByRef intMaxCount As Integer, _
	ByRef intEntryCount As Integer, _
	ByRef intEmptyCount As Integer, _
	ByRef intErrorCount As Integer)
		' The upper limit comes from the authentication settings, not from the number of rows in
		' the collection.
		intMaxCount = GetMaxCount(objAuthentication)

		intEntryCount = 0
		intEmptyCount = 0
		intErrorCount = 0

		'Do アカウント数
		For Each objTrack As CTrackInfo In objAuthentication.TrackCollection
			With objTrack
				' Then 設定数＋１
				If .IsEntry Then
					intEntryCount += 1
				End If
				' Then エラー＋１
				If .IsError Then
					intErrorCount += 1
				End If
			End With
		Next
		' Free slots are whatever is left of the maximum after entries and errors. For example, a
		' maximum of 100 with 30 entries and 2 errors gives 100 − 32 = 68. Nothing keeps the
		' result at zero or above.
		intEmptyCount = intMaxCount - (intEntryCount + intErrorCount)
	End Sub

	''' <summary>
	''' データ数の上限の取得
	''' </summary>
	''' <param name="objAuthentication">認証情報</param>
	''' <returns>データ数の上限</returns>
	Public Shared Function GetMaxCount(ByVal objAuthentication As DRADEVIO.bt.psa.v4.DataObjectV65.Device.CAuthentication _
) As Integer

		' The authentication type and tracking type together decide how many tracking accounts may
		' be registered.
		Dim intMAX As Integer = 0
		With objAuthentication.AuthSetting
			' With both types set to "None", no tracking accounts can be registered.
			If .AuthMode.AuthType = "None" AndAlso .TrackMode.TrackType = "None" Then
				'ユーザ設定永続設定で「認証しない」のとき
				intMAX = 0
			' With authentication off but tracking on, tracking may use the whole device capacity
			' (MaxEntry).
			ElseIf .AuthMode.AuthType = "None" Then
				'Then 登録できるトラック上限数＝最大アカウント数(管理データ上限)
				intMAX = CInt(objAuthentication.AuthCapability.MaxEntry)

			' With tracking off, the limit is 0 whatever the authentication type, and the
			' external-server deduction below is skipped.
			ElseIf .TrackMode.TrackType = "None" Then
				'Then 登録できるトラック上限数＝0
				intMAX = 0

			Else
				'ユーザ設定永続設定で認証のタイプが「本体のみ」以外ののとき
				Dim intAssign As Integer = CInt(.AuthMode.AssignedAuthUser)      'ユーザ設定永続設定で本体が担当する数
				Dim intMaxEntry As Integer = CInt(objAuthentication.AuthCapability.MaxEntry)       '最大アカウント数(管理データ上限)
				' When both are on, the slots the device assigns to authenticated users are
				' removed from capacity. For example, MaxEntry 1000 with AssignedAuthUser 200
				' gives 800 before any external-server deduction.
				intMAX = intMaxEntry - intAssign     'Then 登録できるトラック上限数
			End If

			' This deduction applies unless tracking is off. For
			' example, MaxEntry 1000 − AssignedAuthUser 200 − ExtServerAllocation 100 = 700.
			If .AuthMode.AuthType.Equals("DeviceAndExtServer") AndAlso .TrackMode.TrackType <> "None" Then
				'AuthType == DeviceAndExtServer
				intMAX = intMAX - CInt(.AuthMode.ExtServerAllocation)
			End If
		End With

		' No lower bound is applied, so allocations larger than MaxEntry produce a negative limit,
		' and DataCount passes that value on.
		Return intMAX
	End Function

	''' <summary>
	''' アカウント情報が変更されていかどうか。
	''' </summary>
	''' <param name="objTrackCollection">アカウント列</param>
	''' <returns>True:アカウント情報が変更されている False:変更されていない</returns>
	Public Shared Function IsEdited(ByVal objTrackCollection As CTrackInfoCollection) As Boolean
		' The decision is made entirely by the collection's own IsEdited property.
		Return objTrackCollection.IsEdited
	End Function

	''' <summary>
	''' エラーがあるかどうかを返す。
	''' </summary>
	''' <returns>True:エラーがある False:エラーがない</returns>
	Public Shared Function IsError(ByVal objTrackCollection As CTrackInfoCollection) As Boolean
		Return objTrackCollection.IsError
	End Function


	''' <summary>
	''' コピーする(詳細は未設定項目を参照)
	''' </summary>
	''' <param name="objFromData">コピー元</param>
	''' <param name="objToData">コピー先</param>
	''' <param name="blnDoEnableInit">カウント初期化を行うかの可否(True:行う)</param>
	''' <returns>操作した数</returns>
	''' <remarks>
	''' ** 以下未設定項目として扱うもの
	''' 利用制限・拡張認証機能・ユーザコードを入力数に応じて識別する・各ID/PINコードの入力桁数記録機能を
	''' 入力数に応じてグローバル値を変更するのせ機能を入れる予定があれば追加する。
	''' </remarks>
	Public Shared Function AuthTrack(ByVal objFromData As CTrackInfoCollection, ByVal objToData As CTrackInfoCollection, ByVal blnDoEnableInit As Boolean) As Integer
		' The result counts the rows handed to objToData, which is always objFromData.Count.
		Dim intResult As Integer = 0
		For Index As Integer = 0 To objFromData.Count - 1
			' Every transferred row is flagged Appended, whatever its flag was before, so the
			' destination treats it as new.
			objFromData.Item(Index).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended

			' The two branches exclude each other: resetting permissions leaves the counters
			' untouched, and zeroing the counters leaves the permission settings untouched.
			If blnDoEnableInit Then
				With objFromData.Item(Index).TrackSetting
					.BwPrint.IsPrint = True
					.ColorPrint.IsPrint = True
					.ColorSend.IsSend = True
					With .FunctionLimit
						.EnablePrint2 = "All"
						.EnablePrintSend2 = "All"
						.EnableScan2 = "All"
						.EnableCopy2 = "All"
						.EnableFaxSend2 = "All"
					End With
					With .CopyCustomPattern
						.IsEnable = False
					End With
					With .ScanCustomPattern
						.IsEnable = False
					End With
				End With
			Else
				' The counters are set to the string "0" in all five counter lists: copy, print,
				' scan/fax, total and total size.
				With objFromData.Item(Index).TrackCounter
					For Each objCounter As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter In .CopyCounterList
						objCounter.Count = "0"
					Next
					For Each objCounter As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter In .PrintCounterList
						objCounter.Count = "0"
					Next
					For Each objCounter As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter In .ScanFaxCounterList
						objCounter.Count = "0"
					Next
					For Each objCounter As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter In .TotalCounterList
						objCounter.Count = "0"
					Next
					For Each objCounter As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter In .TotalSizeCounterList
						objCounter.Count = "0"
					Next
				End With
			End If

			' The row object taken from objFromData, already changed by the steps above, is what
			' is passed to objToData.Add.
			objToData.Add(objFromData.Item(Index))
			intResult += 1
		Next
		Return intResult
	End Function


	''' <summary>
	''' 未設定数を取得する
	''' </summary>
	''' <param name="objAuthentication">認証情報</param>
	''' <returns>未設定数</returns>
	Public Shared Function GetEmptyCount(ByVal objAuthentication As DRADEVIO.bt.psa.v4.DataObjectV65.Device.CAuthentication) As Integer
		' The maximum, entry and error counts are computed only because DataCount requires them,
		' and they are then discarded.
		Dim intMaxCount As Integer
		Dim intEntryCount As Integer
		Dim intEmptyCount As Integer
		Dim intErrorCount As Integer
		DataCount(objAuthentication, intMaxCount, intEntryCount, intEmptyCount, intErrorCount)
		Return intEmptyCount
	End Function

	''' <summary>
	''' ListViewの列要素を作成する。
	''' </summary>
	''' <returns>ListViewの列要素</returns>
	Public Shared Function CreateListColumns(ByVal isTrackTypePassword As Boolean, ByVal IsMonochrom As Boolean) As MainControl.CListView.CListColumnCollection
		' Columns are added in display order, and each carries its SUBITEM_ constant. Display
		' position therefore differs from the constant: in password mode SUBITEM_PASSWORD (11) is
		' the second column.
		Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection
		With objListColumnCollection
			.Add(New MainControl.CListView.CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
			' Password tracking shows a password column followed by a name column with a different
			' header. Otherwise only the name column is shown.
			If isTrackTypePassword Then
				.Add(New MainControl.CListView.CListColumn(SUBITEM_PASSWORD, CResource.GetResource("ListColumn_TrackPassword", "", ""), 90, HorizontalAlignment.Left, True))
				.Add(New MainControl.CListView.CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_TrackInfo", "", ""), 90, HorizontalAlignment.Left, True))
			Else
				.Add(New MainControl.CListView.CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_TrackName", "", ""), 90, HorizontalAlignment.Left, True))
			End If
			' The function-limit column is the only one built with width -2. The five columns that
			' follow it are the permission columns and pass False as the last argument.
			.Add(New MainControl.CListView.CListColumn(SUBITEM_PRINT_ENABLED, CResource.GetResource("ListColumn_FunctionLimit", "", ""), -2, HorizontalAlignment.Left, True))
			.Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_COPY, CResource.GetResource("EnableCopy", "", ""), 90, HorizontalAlignment.Center, False))
			.Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_SCAN, CResource.GetResource("EnableScan", "", ""), 90, HorizontalAlignment.Center, False))
			.Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_FAX, CResource.GetResource("EnableFaxSend", "", ""), 90, HorizontalAlignment.Center, False))
			.Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_PRINT, CResource.GetResource("EnablePrint", "", ""), 90, HorizontalAlignment.Center, False))
			.Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_PRINT_SEND, CResource.GetResource("EnablePrintSend", "", ""), 90, HorizontalAlignment.Center, False))
			.Add(New MainControl.CListView.CListColumn(SUBITEM_TOTAL_LIMIT, CResource.GetResource("ListColumn_TotalLimit", "", ""), 90, HorizontalAlignment.Right, True))
			' Monochrome devices get no colour or BW limit columns, which matches InitLimitValue
			' forcing those limits off.
			If Not IsMonochrom Then
				.Add(New MainControl.CListView.CListColumn(SUBITEM_COLOR_LIMIT_MANAGE, CResource.GetResource("ListColumn_ColorLimit", "", ""), 90, HorizontalAlignment.Right, True))
				.Add(New MainControl.CListView.CListColumn(SUBITEM_BW_LIMIT_MANAGE, CResource.GetResource("ListColumn_BwLimit", "", ""), 90, HorizontalAlignment.Right, True))
			End If
			.Add(New MainControl.CListView.CListColumn(SUBITEM_BOX_OWNERNUMBER, CResource.GetResource("ListColumn_BoxNumber", "", ""), 90, HorizontalAlignment.Left, True))
			.Add(New MainControl.CListView.CListColumn(SUBITEM_BOX_LIMIT_MANAGE, CResource.GetResource("ListColumn_BoxLimit", "", ""), 90, HorizontalAlignment.Left, True))
			' The account-stop column is always last, so the list has 13 columns on a colour
			' device and 11 on a monochrome device in password mode.
			.Add(New MainControl.CListView.CListColumn(SUBITEM_ACCOUNT_STOP, CResource.GetResource("AccountStop", "", ""), 90, HorizontalAlignment.Center, False))
		End With

		Return objListColumnCollection
	End Function

	''' <summary>
	''' ListViewの列要素をリセットする。
	''' </summary>
	''' <param name="objListColumnCollection">ListViewの列要素</param>
	''' <param name="lstView">対象のListView</param>
	Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As System.Windows.Forms.ListView)
		With lstView
			' ListView.Clear removes both the existing items and the existing columns, so the
			' ListView afterwards holds only the columns from the collection.
			.Clear()
			' Each column object adds itself to the ListView's column collection, in the order the
			' collection holds.
			For Each objListColumn As MainControl.CListView.CListColumn In objListColumnCollection
				With objListColumn
					.AddColumn(lstView.Columns)
				End With
			Next
		End With
	End Sub

	''' <summary>
	''' セキュリティポリシーチェック
	''' </summary>
	''' <param name="objTrackInfo">入力データ</param>
	''' <param name="objSecurity">セキュリティ情報</param>
	''' <returns>True:正常　False:異常</returns>
	Public Shared Function SecurityValidator(ByVal objTrackInfo As CTrackInfo, _
	ByVal objSecurity As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CSecurity) As Boolean

		'入力値チェックをする。
		'IF ポリシーが高である　OR　パスワードの一致が必須である
		If objSecurity.IsSerurityLevelHigh OrElse objSecurity.IsPasswordAgreement Then
			'Then トラックIDのパスワードが
			Dim strPassword As String = CStr(objTrackInfo.TrackSetting.TrackPassword)

			'IF <パスワードに使用可能な文字の種類が1種類以上かの判定以外の理由で入力不正>
			If Not PasswordAgreementOk(strPassword, objSecurity.MinPasswordLength) Then
				'Then 入力不正とする
				Return False
			End If
		End If

		' 正常終了
		Return True
	End Function

	''' <summary>
	''' PASSWORD合致有無のチェック
	''' </summary>
	''' <param name="_Password">入力文字列</param>
	''' <param name="sMinPasswordLength">最小パスワード長数</param>
	''' <returns>TRUE:合致,FALSE:不合致</returns>
	Public Shared Function PasswordAgreementOk(ByVal _Password As String, ByVal sMinPasswordLength As String) As Boolean

		Dim iMinPasswordLength As Integer
		' If the minimum length is not a valid integer, TryParse leaves the value at 0, and no
		' minimum length is enforced.
		Integer.TryParse(sMinPasswordLength, iMinPasswordLength)

		' NULLの場合
		If _Password Is Nothing Then
			' A Nothing password always fails, whatever the minimum length.
			Return False
		End If

		'最低パスワード長より入力された文字列の方が短い場合
		If _Password.Length < iMinPasswordLength Then
			' For example, with a minimum of "8", the password "abc" (length 3) fails here.
			Return False
		End If

		'パスワード制限を満たさない文字列
		'(先頭の文字と同じ文字だけで構成された文字列)
		If _Password.Length = 0 Then
			' An empty password passes only when the minimum is 0, because any positive minimum
			' would already have rejected it above.
			Return True
		End If
		Dim chrFirst As Char = _Password.Chars(0)
		' The password is compared with a string of the same length built from its first
		' character, so "aaaa" fails and "aaab" passes.
		If (_Password.Equals(New String(chrFirst, _Password.Length))) Then
			Return False
		End If

		Return True

	End Function


	''' <summary>貼り付け可能なトラック情報を取得する</summary>
	''' <param name="objClipDeviceManagementInfo">取得元のデバイスマネージメイント情報</param>
	''' <param name="objClipTrackCollection">クリップボード上のユーザーデータ</param>
	''' <param name="objMyDeviceInfo">貼付先のデバイス情報</param>
	''' <param name="objMyDeviceManagementInfo">貼付先のデバイスマネージメイント情報</param>
	''' <returns>貼り付け可能なトラック情報</returns>
	''' <remarks>
	''' <para>作成情報： 2012/08/06</para>
	''' </remarks>
	Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
	ByVal objClipTrackCollection As CTrackInfoCollection, _
	ByVal objMyDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV65.CDevice, _
	ByVal objMyDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo _
	) As CTrackInfoCollection

		' A new collection is built, so objClipTrackCollection itself is not changed.
		Dim objCollection As New CTrackInfoCollection

		' Each clipboard row is checked against the target device's live list, using the target's
		' tracking type to choose between password and name comparison.
		For Each objClipInfo As CTrackInfo In objClipTrackCollection
			'[貼付先に既に存在するか確認する]

			'Then 情報のPasteItemを作成する
			If IsDuplicate(objClipInfo, -1, objMyDeviceInfo.DeviceData.Authentication.TrackCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting.TrackMode.TrackType) = False Then
				' Only rows that do not clash with the target become new CTrackInfo objects built
				' by PasteItem.
				Dim objInfo As CTrackInfo = PasteItem(objClipInfo)

				With objInfo
					' Limits are normalized for the target device, so a row pasted onto a
					' monochrome device has its colour and BW limits switched off.
					InitLimitValue(.TrackSetting, objMyDeviceInfo.IsMonoMachine)
				End With

				If Not objInfo Is Nothing Then
					'Return objInfoをコレクションに詰める
					objCollection.Add(objInfo)
				End If
			End If
		Next

		Return objCollection

	End Function

	''' <summary>PasteItem作成</summary>
	''' <param name="objClipTrackInfo">コピー元情報</param>
	''' <returns>PasteItem</returns>
	''' <remarks>
	''' <para>作成情報： 2012/08/16</para>
	''' </remarks>
	Private Shared Function PasteItem(ByVal objClipTrackInfo As CTrackInfo) As CTrackInfo

		' A new object is built, and only the fields set below are taken from the clipboard row.
		Dim objResult As New CTrackInfo

		With objResult
			' The settings are taken through the setting object's Copy method.
			.TrackSetting = objClipTrackInfo.TrackSetting.Copy()
			' #618 ユーザーの登録者数の取得で仮データまでカウントしていた問題を解消 2012/08/27 -->>
			With .TrackCounter
				' Of the counter data, only TrackID and TrackType are carried over. The counter
				' lists stay as a new CTrackInfo holds them.
				.TrackID = objClipTrackInfo.TrackCounter.TrackID
				.TrackType = objClipTrackInfo.TrackCounter.TrackType
			End With
			' #618 ユーザーの登録者数の取得で仮データまでカウントしていた問題を解消 2012/08/27 --<<
			.EditFlag = objClipTrackInfo.EditFlag
			' The edit flag and the counter-clear flag are carried over from the source row
			' unchanged.
			.ExecuteCounterClear = objClipTrackInfo.ExecuteCounterClear
		End With

		Return objResult
	End Function

#End Region

#Region " 贅沢な限度の値設定 "
	''' <summary>
	'''  贅沢な限度の値設定
	''' </summary>
	''' <param name="objTrackSetting">トラック設定</param>
	''' <param name="IsMonochrome">モノクロ機かどうか</param>
	''' <remarks>
	''' 切り替えチェックOFF時の値に変換
	''' <para>作成情報： 2012/08/16</para>
	''' </remarks>
	Private Shared Sub InitLimitValue(ByRef objTrackSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean)
		' The setting object is changed in place. Each limit whose IsLimitOn flag is off has its
		' Limit set to "0", so a switched-off limit never keeps an old number.
		With objTrackSetting
			'総印刷枚数限度
			If Not .TotalPrint.IsLimitOn Then
				' The total print limit is not affected by the monochrome flag.
				.TotalPrint.Limit = "0"
			End If

			'カラー印刷枚数限度
			If Not .ColorPrint.IsLimitOn Then
				' A colour limit that is off is set to "0". On a monochrome device an active
				' colour limit is also switched off and set to "0".
				.ColorPrint.Limit = "0"
			ElseIf IsMonochrome Then	' #709 モノクロ機は強制的に制限無にして「0」に設定
				'Then 強制的に制限無にする
				.ColorPrint.IsLimitOn = False
				.ColorPrint.Limit = "0"
			End If

			'BW印刷枚数限度
			If Not .BwPrint.IsLimitOn Then
				.BwPrint.Limit = "0"
			ElseIf IsMonochrome Then	' #709 モノクロ機は強制的に制限無にして「0」に設定
				' A BW limit that is on is switched off and set to "0" on a monochrome device, in
				' the same way as the colour limit.
				.BwPrint.IsLimitOn = False
				.BwPrint.Limit = "0"
			End If

			'ボックス格納ページ数限度は PSに無い
			'ボックス数限度
			If Not .BoxNumberLimit.IsLimitOn Then
				' The box number limit is not affected by the monochrome flag. It is reset only
				' when its own flag is off.
				.BoxNumberLimit.Limit = "0"
			End If

		End With
	End Sub
#End Region

	''' <summary>初期値を設定する</summary>
	''' <param name="objTruck">初期値を設定するコレクション</param>
	''' <remarks>
	''' <para>作成情報： 2012/08/31</para>
	''' </remarks>
	Public Shared Sub SettingDefaultCollection(ByVal objTruck As CTrackInfoCollection)

		' Rows are processed in order until the end of the collection or the first Nothing entry.
		For Each objInfo As CTrackInfo In objTruck
			If objInfo Is Nothing Then
				' Return leaves the whole method, so rows after a Nothing entry keep their limit
				' values unchanged.
				Return
			End If

			With objInfo.TrackSetting
				' IsNumeric rejects empty and non-numeric text, so "" or "abc" becomes "0" while
				' "12" is kept. Only these four limit fields are checked.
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

	''' <summary>Trackが使用するBox数を取得する</summary>
	''' <param name="strTrackID">TrackID</param>
	''' <param name="objUserBoxList">ユーザーボックス</param>
	''' <returns>Track使用させるBox数</returns>
	''' <remarks>
	''' <para>作成情報： 2012/08/27</para>
	''' </remarks>
	Public Shared Function GetTrackBoxCount(ByVal strTrackID As String, ByVal objUserBoxList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Box.CUserBoxList _
) As Integer

		' The result counts boxes, and 0 means no matching group box.
		Dim intResult As Integer = 0

		'Each Boxデータ
		For Each objBoxInfo As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Box.CBoxInfo In objUserBoxList
			' A box counts only when it has one of the three group attributes and its TrackID
			' equals strTrackID exactly. Any other attribute is ignored even if the ID matches.
			With objBoxInfo
				'IF ((objBoxInfo BoxAttribute == Group) or (objBoxInfo BoxAttribute == GroupAndPrivate) or (objBoxInfo BoxAttribute == GroupAndPublic)) and (objBoxInfo TrackID == strTrackID)
				'Then intResult++
				If (.ComInf.BoxAttribute.Attribute = "Group" _
		Or .ComInf.BoxAttribute.Attribute = "GroupAndPrivate" _
		Or .ComInf.BoxAttribute.Attribute = "GroupAndPublic") _
		AndAlso .TrackID = strTrackID Then

					intResult += 1

				End If
			End With
		Next

		' The result equals the number of matching boxes in objUserBoxList, and an empty list
		' gives 0.
		Return intResult

	End Function

End Class
End Namespace
