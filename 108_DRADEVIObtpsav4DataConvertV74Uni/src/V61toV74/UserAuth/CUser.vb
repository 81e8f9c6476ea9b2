' Converts user-authentication records from the V61 data objects into their V74 equivalents.
' CreateCollection builds a new V74 list, while MoveCollection writes converted source records
' into the already edited entries of an existing V74 list. Both go through ConvertItem, which
' fills one V74 user from ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter plus
' the card, counter and licence-reference data. When IsMonochrome is set, the "BlackOnly" copy,
' print and print-send permissions become "All"; otherwise values are copied as they are.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V61toV74.Common
Namespace V61toV74.UserAuth
''' <summary>
''' ﾕｰｻﾞ関連ｺﾝﾊﾞｰﾄｸﾗｽ。
''' </summary>
Public Class CUser

	''' <summary>
	''' 指定された応答コレクションからチェックオブジェクトを生成します
	''' </summary>
	''' <param name="sourceList">取り込み元となる応答コレクション</param>
	''' <returns>チェックコレクション</returns>
	''' <remarks></remarks>
	Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

		'戻り値
		Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

		'sourceListからの変換
		Dim source As CUserInfo
		' Each item is converted into a fresh V74 object because no destination is passed, so the
		' result has one entry per source entry in the same order; a null source entry adds
		' Nothing.
		For Each source In sourceList
			'アイテムについては敢えて直でAddしない
			destList.Add(ConvertItem(source, Nothing, oAppOption, IsMonochrome))
		Next

		Return destList

	End Function

	''' <summary>
	''' 指定されたコレクションの項目が編集されていた場合、指定されたリストにマージする
	''' </summary>
	''' <param name="sourceList">取り込み元となる応答コレクション</param>
	''' <param name="destList">マージ対象となるコレクション</param>
	''' <returns>処理件数</returns>
	''' <remarks></remarks>
	Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection _
											, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection _
											, ByVal intStartIndex As Integer _
											, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer

		'-----------------------
		'初期設定
		'-----------------------	
		Dim source As CUserInfo			'変換元
		' Positions in destList of entries flagged Modified or Deleted, grown one slot at a time
		' while scanning.
		Dim editIndex() As Integer = Nothing
		' Number of edited destination entries found, and so the most entries that can be
		' overwritten.
		Dim intFirstCnt As Integer = 0
		' Number of destination entries overwritten so far; this is the return value.
		Dim intSecondCnt As Integer = 0

		'-----------------------
		'ソース整理
		'-----------------------
		With destList
			' A start index past the last entry, or an empty list, skips all work and returns 0.
			If intStartIndex <= .Count - 1 Then
				'変更または削除されている項目を抽出
				Dim i As Integer
				For i = intStartIndex To .Count - 1
					Select Case .Item(i).EditFlag
						Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified _
						, DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted

							ReDim Preserve editIndex(intFirstCnt)
							editIndex(intFirstCnt) = i
							intFirstCnt = intFirstCnt + 1
					End Select
				Next

				'変更または削除されている項目が存在する場合のみ更新
				If intFirstCnt > 0 Then
					'-----------------------
					'チェックコレクション更新
					'-----------------------
					For Each source In sourceList
						' Source records are paired in their own order with the collected edited
						' positions, and only Appended, Deleted or Registered records take part.
						' Example: edited positions {2, 4} and source flags Appended, Registered,
						' Deleted give Appended→2 and Registered→4, then the Deleted record hits
						' the limit and the loop stops, returning 2.
						Select Case source.EditFlag
							Case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended _
							, DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted _
							, DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered

								'同じ位置にある項目のパラメータを地変更する
								If intSecondCnt >= intFirstCnt Then Exit For
								' The existing destination object is filled in place, so the
								' return value is not needed; the list keeps the same instance at
								' that position.
								ConvertItem(source, .Item(editIndex(intSecondCnt)), oAppOption, IsMonochrome)
								intSecondCnt = intSecondCnt + 1

						End Select
					Next
				End If
			End If
		End With

		' If fewer qualifying source records exist than edited positions, the remaining edited
		' entries stay unchanged and the count is smaller.
		Return intSecondCnt

	End Function

	''' <summary>
	''' 指定されたコレクションの項目をコンバートする
	''' </summary>
	''' <param name="source">変換元項目</param>
	''' <param name="dest">変換先項目（省略可）</param>
	''' <returns>変換先項目</returns>
	''' <remarks></remarks>
	Public Shared Function ConvertItem(ByVal source As CUserInfo _
										, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo _
										, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) _
										As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo

		'コピー元がnullの場合nullを返す
		If source Is Nothing Then Return Nothing

		'コピー先がNothingの場合は初期化
		If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo()

		'GUI反映
		With dest

			'ユーザ認証API用
			.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

			'　■ICカード情報
			If Not source.UserAuthData Is Nothing Then
				' No UserAuthData instance is created here, so the V74 user must already hold one;
				' when the method is not "CardAuth", it keeps whatever values it had.
				With .UserAuthData
					'　※2010/06/28時点ではICカードアンマネージドは「認証方法：カード認証」のみのサポートとするため切り替えロジックを追加
					If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
						.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
						.AuthNo = source.UserAuthData.AuthNo
						.AuthDataSize = source.UserAuthData.AuthDataSize
						.AuthData = source.UserAuthData.AuthData
						.CardType = source.UserAuthData.CardType
						' This must follow the AuthUserSetting rebuild above, which replaces the
						' whole object; if the order were reversed, the card data would be lost.
						dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
					End If
				End With
			End If

			'　■ユーザカウンタ情報
			If Not source.AuthCounter Is Nothing Then
				' A new counter object is always created, so reusing a destination never mixes old
				' counters with new ones.
				.AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthCounter
				With .AuthCounter
					.AuthNo = source.AuthCounter.AuthNo
					.UserType = source.AuthCounter.UserType
					Dim collectionLoop As Integer = 0
					' 合計カウンタ
					.TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
					' The source counter lists are read without null checks and must exist; an
					' empty list leaves an empty V74 list. The same holds for the four lists
					' below.
					For collectionLoop = 0 To source.AuthCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(collectionLoop), Nothing))
					Next
					' コピーカウンタ
					.CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
					For collectionLoop = 0 To source.AuthCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(collectionLoop), Nothing))
					Next
					' プリントカウンタ
					.PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
					For collectionLoop = 0 To source.AuthCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(collectionLoop), Nothing))
					Next
					' ファクス/スキャンカウンタ
					.ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
					For collectionLoop = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(collectionLoop), Nothing))
					Next
					' 合計用紙カウンタ
					.TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
					For collectionLoop = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(collectionLoop), Nothing))
					Next
				End With
			End If

			' 　■他社ライセンス参照設定
			''V6.1.11.0 以降変更　グループ１９、２０追加
			With .AuthUserSetting.ReferLicence.ReferLevelSetting
				' Only the level settings come from the source here, because
				' ConvertAuthUserSetting does not touch ReferLicence.
				.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
				.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
			End With
			With .AuthUserSetting.ReferLicence.ReferGroupSetting
				'各グループリストを生成後AddにてCollection格納
				Dim Group As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup
				' Twenty group entries numbered "1" to "20" are appended; each carries only its
				' number and takes nothing else from the source group settings.
				For i As Integer = 1 To 20
					Group = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup
					Group.ReferGroupNo = i.ToString
					.ReferGroupList.Add(Group)
				Next
			End With

			' The V61 edit flag is mapped to the V74 enumeration by the shared helper, so
			' MoveCollection's later flag checks see V74 values.
			.EditFlag = CCommon.GetEditFlag(source.EditFlag)

			.IsExecuteCounterClear = source.IsExecuteCounterClear

		End With 'dest

		' Returns the same instance that was passed in, or the one newly created when none was
		' given.
		Return dest

	End Function

	''' <summary>
	''' Copies one V61 user setting into a V74 one, creating the destination when it is Nothing.
	''' Because dest is ByRef, the caller's variable also receives the new object. The source and
	''' its nested objects are read without null checks, and the nested V74 objects must already
	''' exist on dest.
	''' </summary>
	Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting _
												   , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting _
												   , ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) _
												   As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting
		' ConvertItem always passes Nothing here, so in that path a fresh setting is built and
		' taken from the return value.
		If dest Is Nothing Then
			dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting
		End If

		With dest

			' ユーザ認証API用データーの作成
			.AuthNo = source.AuthNo
			.UserType = source.UserType
			.Address = source.Address
			.UserName = source.UserName
			.OverWritePassword = source.OverWritePassword
			.Password = source.Password
			.TargetTrackType = source.TargetTrackType
			.TrackID = source.TrackID
			.TrackName = source.TrackName
			.IconID = source.IconID
			.AccountStop = source.AccountStop

			' 　■印刷枚数制限
			With .TotalPrint
				.Limit = source.TotalPrint.Limit
				.IsLimitOn = source.TotalPrint.IsLimitOn
			End With

			' 　■白黒印刷枚数制限
			With .BwPrint
				.IsLimitOn = source.BwPrint.IsLimitOn
				.IsPrint = source.BwPrint.IsPrint
				.Limit = source.BwPrint.Limit
			End With

			' 　■カラー印刷枚数制限
			With .ColorPrint
				.IsLimitOn = source.ColorPrint.IsLimitOn
				.IsPrint = source.ColorPrint.IsPrint
				.Limit = source.ColorPrint.Limit
			End With

			' 　■カラー送信枚数制限
			.ColorSend.IsSend = source.ColorSend.IsSend

			' 　■機能制限設定
			With .FunctionLimit

				.IsEnablePrint = source.FunctionLimit.IsEnablePrint
				.IsEnableScan = source.FunctionLimit.IsEnableScan
				.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
				.IsEnableCopy = source.FunctionLimit.IsEnableCopy
				.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
				.IsEnableBox = source.FunctionLimit.IsEnableBox
				.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
				.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
				.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
				.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
				.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
				.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
				.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
				.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
				'白黒コピー・プリント・プリントセンド可効否データのカスタマイズ
				If IsMonochrome = False Then
					'for Color
					.EnableCopy2 = source.FunctionLimit.EnableCopy2
					.EnablePrint2 = source.FunctionLimit.EnablePrint2
					.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
				Else
					'for Monochrome
					''コピー２
					If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
						.EnableCopy2 = "All"
					Else
						.EnableCopy2 = source.FunctionLimit.EnableCopy2
					End If
					'プリント
					If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
						.EnablePrint2 = "All"
					Else
						.EnablePrint2 = source.FunctionLimit.EnablePrint2
					End If
					'プリントセンド
					If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
						.EnablePrintSend2 = "All"
					Else
						.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
					End If
				End If
				' Scan and fax-send permissions are copied unchanged whatever the colour mode.
				.EnableScan2 = source.FunctionLimit.EnableScan2
				.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
			End With
			' 　■ボックス数制限設定
			With .BoxNumberLimit
				' Both pairs of box-limit fields are copied, so either pair stays consistent with
				' the source.
				.IsLimitOn = source.BoxNumberLimit.IsLimitOn
				.Limit = source.BoxNumberLimit.Limit
				.LimitOn = source.BoxNumberLimit.LimitOn
				.LimitValue = source.BoxNumberLimit.LimitValue
			End With

		End With

		Return dest

	End Function

	''' <summary>
	'''  カウンタタイプ情報
	''' </summary>
	''' <param name="source"></param>
	''' <param name="dest"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter _
											   , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) _
											   As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
		' Creates the counter when none is given; ByRef lets the caller's variable receive it,
		' though ConvertItem relies on the return value.
		If dest Is Nothing Then
			dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
		End If

		With dest
			' Only the type and count are carried over, so a reused destination keeps its other
			' members.
			.CounterType = source.CounterType
			.Count = source.Count
		End With

		Return dest

	End Function

	''' <summary>
	'''  用紙サイズカウンタ
	''' </summary>
	''' <param name="source"></param>
	''' <param name="dest"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter _
											   , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) _
											   As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
		' Same pattern as ConvertTypeCounter, applied to a paper-size code and its count.
		If dest Is Nothing Then
			dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
		End If

		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With

		Return dest
	End Function

End Class
End Namespace
