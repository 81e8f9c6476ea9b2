' Converts user-auth tracking data from the V60 object model into the V345 model. CreateCollection
' builds a fresh V345 collection, and MoveCollection writes into the edited slots of an existing
' one. Both pass each item to ConvertItem. ConvertItem fills the item's track setting through
' ConvertTrackSetting and each counter list through ConvertTypeCounter or ConvertSizeCounter.
' Every method is shared and stateless, so calls can come in any order.
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V60toV345.Common

Namespace V60toV345.UserAuth
'''------------------------------------------------------------------------------
''' CTrack
''' 機能：	CTrackInfoCollectionクラス、CTrackInfoクラス、CTrackCounterクラス、
'''				CTotalPrintクラス、CBwPrintクラス、CColorPrintクラス、
'''				CTrackColorSendクラス、CTrackBoxLimitクラス、CFunctionLimitクラス、
'''				CTypeCounterCollectionクラス、CTypeCountクラス、
'''				CSizeCounterCollectionクラス、CSizeCountクラス、
'''				CEnumDefineクラスのコンバート処理を行う静的クラス
''' 備考：
''' -----------------------------------------------------------------------------
Public Class CTrack

	'''------------------------------------------------------------------------------
	''' CreateCollection
	''' 機能：	コレクションクラスコンバート処理(自動モードから使用)
	''' 備考：	システム連携でクラスインスタンス生成時に使用
	''' 引数：  	sourceList			：	コンバート元
	''' 戻り値：	コンバート結果		：	コンバート後クラスインスタンス
	''' -----------------------------------------------------------------------------
	Public Shared Function CreateCollection(ByVal sourceList As DataObjectV60.Device.UserAuth.CTrackInfoCollection) As DataObjectV345.Device.UserAuth.CTrackInfoCollection
		' Every source item gets a new destination instance, because ConvertItem receives Nothing
		' as dest. The source order is kept, and an empty source gives an empty collection.
		Dim destList As New DataObjectV345.Device.UserAuth.CTrackInfoCollection
		Dim info60 As DataObjectV60.Device.UserAuth.CTrackInfo
		For Each info60 In sourceList
			' コレクションに追加
			destList.Add(CTrack.ConvertItem(info60, Nothing))
		Next info60

		' 終了処理
		CreateCollection = destList
	End Function

	'''------------------------------------------------------------------------------
	''' MoveCollection
	''' 機能：	コレクションクラスコンバート処理(既存インスタンスコレクションへ)
	''' 備考：	設定ファイル読み込み後データ設定時に使用
	''' 引数：  	sourceList			：	コンバート元
	'''			destList			：	コンバート先
	'''			intStartIndex		：	開始index
	''' 戻り値：	intSourceCnt		：	コンバートしたインスタンス数
	''' -----------------------------------------------------------------------------
	Public Shared Function MoveCollection(ByVal sourceList As DataObjectV60.Device.UserAuth.CTrackInfoCollection, _
			ByRef destList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

		' intDestIndex stays unallocated until the first matching destination slot is found. It is
		' read only when intCount is above zero.
		Dim intDestIndex(), intCount As Integer
		Dim info60 As DataObjectV60.Device.UserAuth.CTrackInfo
		Dim intSourceCnt As Integer = 0
		intCount = 0

		' Nothing is converted when intStartIndex is past the last index. For example, with 5
		' destination items, a start of 5 or more returns 0.
		With destList
			' コレクションの最大値と最小値のチェック
			If intStartIndex <= .Count - 1 Then
				' 更新対象数を一旦設定(最大数)
				For intDestCount As Integer = intStartIndex To .Count - 1
					' Only destination items flagged Modified or Deleted become targets. Items
					' with any other flag are left untouched.
					Select Case .Item(intDestCount).EditFlag
						Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified, _
							DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
							' 編集フラグ＝新規作成、更新、または削除の場合、作成する対象
							ReDim Preserve intDestIndex(intCount)
							' This records the positions of eligible slots in ascending order, so
							' the nth flagged source item is paired with the nth recorded slot.
							intDestIndex(intCount) = intDestCount
							intCount += 1
					End Select
				Next intDestCount
				If intCount > 0 Then
					' 移し換えデータがあればコンバート実施
					For Each info60 In sourceList
						Select Case info60.EditFlag
							' Example: if dest indices 2 and 4 are Modified and Deleted and
							' intStartIndex is 2, then intDestIndex is {2,4}. With three flagged
							' source items, the first two are converted into items 2 and 4, the
							' third is skipped, and the function returns 2.
							Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended, _
								DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified, _
								DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
								' 編集フラグが新規作成、更新、削除のものだけコンバート
								If intSourceCnt >= intCount Then Exit For
								' Passing an existing item as dest makes ConvertItem overwrite it
								' in place instead of replacing it in the collection.
								CTrack.ConvertItem(info60, .Item(intDestIndex(intSourceCnt)))
								intSourceCnt += 1
						End Select
					Next info60
				End If
			End If
		End With

		' 終了処理
		MoveCollection = intSourceCnt
	End Function

	'''------------------------------------------------------------------------------
	''' ConvertItem
	''' 機能：	クラスコンバート処理(個別クラス単位)
	''' 備考：
	''' 引数：  	Source				：	コンバート元
	'''			Dest				：	コンバート先
	''' 戻り値：	コンバート結果		：	コンバート後クラスインスタンス
	''' -----------------------------------------------------------------------------
	Public Shared Function ConvertItem(ByVal source As DataObjectV60.Device.UserAuth.CTrackInfo _
								, ByVal dest As DataObjectV345.Device.UserAuth.CTrackInfo) As DataObjectV345.Device.UserAuth.CTrackInfo

		Dim objSource40 As DataObjectV60.Device.UserAuth.CTrackInfo
		Dim objDest40 As DataObjectV345.Device.UserAuth.CTrackInfo

		' A missing source produces Nothing, and no destination instance is created.
		If source Is Nothing Then Return Nothing
		' A dest that is passed in is reused, so callers that hold the instance see the updated
		' values.
		If dest Is Nothing Then dest = New DataObjectV345.Device.UserAuth.CTrackInfo

		objSource40 = source
		objDest40 = dest
		With objDest40

			' The track setting is always rebuilt as a new instance, whatever setting dest held
			' before.
			.TrackSetting = CTrack.ConvertTrackSetting(objSource40.TrackSetting, Nothing)

			' When the source has no TrackCounter, any TrackCounter already on dest is kept
			' unchanged.
			If objSource40.TrackCounter IsNot Nothing Then
				.TrackCounter = New DataObjectV345.Device.UserAuth.Parameter.CTrackCounter

				With .TrackCounter
					.TrackID = objSource40.TrackCounter.TrackID
					.TrackType = objSource40.TrackCounter.TrackType

					Dim intCnt As Integer = 0

					' TotalCounter
					.TotalCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
					' Each counter list is replaced by a new collection and filled in source index
					' order. Earlier entries on dest therefore never survive a conversion.
					For intCnt = 0 To objSource40.TrackCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add(CTrack.ConvertTypeCounter(objSource40.TrackCounter.TotalCounterList(intCnt), Nothing))
					Next intCnt

					' CopyCounter
					.CopyCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
					For intCnt = 0 To objSource40.TrackCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add(CTrack.ConvertTypeCounter(objSource40.TrackCounter.CopyCounterList(intCnt), Nothing))
					Next intCnt

					' PrintCounter
					.PrintCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
					For intCnt = 0 To objSource40.TrackCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add(CTrack.ConvertTypeCounter(objSource40.TrackCounter.PrintCounterList(intCnt), Nothing))
					Next intCnt

					' ScanFaxCounter
					.ScanFaxCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
					For intCnt = 0 To objSource40.TrackCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(objSource40.TrackCounter.ScanFaxCounterList(intCnt), Nothing))
					Next intCnt

					' TotalSizeCounter
					.TotalSizeCounterList = New DataObjectV345.Device.UserAuth.Parameter.CSizeCounterCollection
					For intCnt = 0 To objSource40.TrackCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(objSource40.TrackCounter.TotalSizeCounterList(intCnt), Nothing))
					Next intCnt
				End With
			End If

			' The edit flag goes through CCommon.GetEditFlag instead of being assigned directly,
			' because the two models use separate enum types.
			.EditFlag = CCommon.GetEditFlag(objSource40.EditFlag)
			.IsExecuteCounterClear = objSource40.IsExecuteCounterClear

		End With ' objDest40

		Return dest
	End Function


	'''------------------------------------------------------------------------------
	''' ConvertTrackSetting
	''' 機能：	クラスコンバート処理(トラック単位)
	''' 備考：
	''' 引数：  	source				：	コンバート元
	'''			dest				：	コンバート先
	''' 戻り値：	コンバート結果		：	コンバート後クラスインスタンス
	''' -----------------------------------------------------------------------------
	Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting

		' dest is ByRef, so a newly created instance is also assigned back to the caller's
		' variable. source must not be Nothing, because its members are read directly.
		If dest Is Nothing Then dest = New DataObjectV345.Device.UserAuth.Parameter.CTrackSetting

		With dest
			.TrackID = source.TrackID
			.TrackType = source.TrackType
			.TrackName = source.TrackName
			.TrackInfo = source.TrackInfo
			.EnableTrackPassword = source.EnableTrackPassword
			.TrackPassword = source.TrackPassword

			' TotalPrint
			With .TotalPrint
				' The limit values are written into the sub-objects that dest already holds; no
				' new sub-objects are created here.
				.Limit = source.TotalPrint.Limit
				.IsLimitOn = source.TotalPrint.IsLimitOn
			End With

			' BwPrint
			With .BwPrint
				.IsLimitOn = source.BwPrint.IsLimitOn
				' IsPrint for black-and-white and colour, and IsSend below, are copied here but
				' always overwritten by the function-limit rules at the end of this method.
				.IsPrint = source.BwPrint.IsPrint
				.Limit = source.BwPrint.Limit
			End With

			' ColorPrint
			With .ColorPrint
				.IsLimitOn = source.ColorPrint.IsLimitOn
				.IsPrint = source.ColorPrint.IsPrint
				.Limit = source.ColorPrint.Limit
			End With

			' ColorSend
			With .ColorSend
				.IsSend = source.ColorSend.IsSend
			End With

			' BoxNumberLimit
			With .BoxNumberLimit
				.IsLimitOn = source.BoxNumberLimit.IsLimitOn
				.Limit = source.BoxNumberLimit.Limit
				.LimitOn = source.BoxNumberLimit.LimitOn
				.LimitValue = source.BoxNumberLimit.LimitValue
			End With

			' FunctionLimit
			With source.FunctionLimit
				' 機能制限のコレクション項目が"All"の場合、カラー、モノクロ印刷とカラー送信を有効とする
				Select Case True
					' カラーコピー、カラープリントスキャン、カラープリントの内1つでもAllの場合
					Case "All".Equals(.EnableCopy2) _
						, "All".Equals(.EnablePrintSend2) _
						, "All".Equals(.EnablePrint2)

						' Select Case True takes the first Case that matches, so "All" beats
						' "BlackOnly". For example, EnableCopy2 = "BlackOnly" with EnablePrint2 =
						' "All" enables both colour and black-and-white printing.
						dest.ColorPrint.IsPrint = True
						dest.BwPrint.IsPrint = True
					' This case is reached only when none of the three settings is "All". If any
					' one of them is "BlackOnly", black-and-white printing is enabled and colour
					' printing is disabled.
					Case "BlackOnly".Equals(.EnableCopy2) _
						, "BlackOnly".Equals(.EnablePrintSend2) _
						, "BlackOnly".Equals(.EnablePrint2)

						dest.ColorPrint.IsPrint = False
						dest.BwPrint.IsPrint = True
					Case Else
						' When no setting is "All" or "BlackOnly", including when all three are
						' Nothing, both kinds of printing are disabled. String.Equals compares
						' case-sensitively, so "all" does not match.
						dest.ColorPrint.IsPrint = False
						dest.BwPrint.IsPrint = False
				End Select
				' カラーFAX送信かカラースキャンが"All"の場合、カラー送信をONとする
				If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
					' Colour sending is on if either fax send or scan is "All". Any other value,
					' such as "BlackOnly", turns it off.
					dest.ColorSend.IsSend = True
				Else
					dest.ColorSend.IsSend = False
				End If
			End With
		End With ' dest

		Return dest
	End Function

	'''------------------------------------------------------------------------------
	''' ConvertTypeCounter
	''' 機能：	クラスコンバート処理(TypeCounter単位)
	''' 備考：
	''' 引数：  	source				：	コンバート元
	'''			dest				：	コンバート先
	''' 戻り値：	コンバート結果		：	コンバート後クラスインスタンス
	''' -----------------------------------------------------------------------------
	Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter

		' A dest that is passed in is reused; otherwise a new counter is created and returned
		' through the ByRef argument. Only the counter type and count are carried over.
		If dest Is Nothing Then dest = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounter

		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With

		Return dest
	End Function

	'''------------------------------------------------------------------------------
	''' ConvertSizeCounter
	''' 機能：	クラスコンバート処理(SizeCounter単位)
	''' 備考：
	''' 引数：  	source				：	コンバート元
	'''			dest				：	コンバート先
	''' 戻り値：	コンバート結果		：	コンバート後クラスインスタンス
	''' -----------------------------------------------------------------------------
	Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter

		' This works the same way as ConvertTypeCounter, but copies the size code and count
		' instead.
		If dest Is Nothing Then dest = New DataObjectV345.Device.UserAuth.Parameter.CSizeCounter

		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With

		Return dest
	End Function

End Class
End Namespace
