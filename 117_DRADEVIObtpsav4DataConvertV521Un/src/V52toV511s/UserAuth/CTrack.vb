' Copies track settings and their usage counters from one set of CTrackInfo objects into another,
' field by field. CreateCollection builds a new collection by passing each source item to
' ConvertItem with no target. MoveCollection instead writes changed source items into Registered
' entries of an edited collection that already exists. ConvertItem hands the nested parts to
' ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter. Each of those creates its target
' when given Nothing and returns the object it filled.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V52toV511s.Common

Namespace V52toV511s.UserAuth

	''' <summary>
	''' Every member is Shared, so no state is kept between calls.
	''' </summary>
	Public Class CTrack

		''' <summary>
		''' トラックリスト設定コレクション
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As CTrackInfoCollection

			'■変数宣言(Start) --------------------------------

			' トラックコレクション
			Dim destCollection As New CTrackInfoCollection

			'■変数宣言(End) ----------------------------------


			'■本体処理(Start) --------------------------------

			'トラックリストの数だけ、登録
			For Each item As CTrackInfo In sourceList
				' Passing Nothing makes ConvertItem create a fresh CTrackInfo, so the result
				' matches the source in count and order.
				destCollection.Add(ConvertItem(item, Nothing))
			Next

			'トラック設定
			Return destCollection

			'■本体処理(End) ----------------------------------

		End Function

		''' <summary>
		''' コレクションの要素の移動
		''' </summary>
		''' <param name="sourceList">取得したトラック設定</param>
		''' <param name="destList">編集中のトラック設定</param>
		''' <param name="intStartIndex">設定開始インデックス</param>
		''' <returns>更新したリスト数</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, _
											   ByRef destList As CTrackInfoCollection, _
											   ByVal intStartIndex As Integer) As Integer


			'■変数宣言(Start) --------------------------------

			' インデックス
			Dim index As Integer

			' 更新トラックインデックス
			Dim arrList() As Integer = Nothing

			' 更新トラック数
			Dim intTrackCount As Integer = 0

			' 移動後トラック数
			Dim resultCount As Integer = 0

			'■変数宣言(End) ----------------------------------


			'■本体処理(Start) --------------------------------

			With destList

				'トラックの数だけ既存データのコピーに対して、未設定の
				If intStartIndex <= .Count - 1 Then
					' Scanning starts at intStartIndex. If that is past the last index, the whole
					' block is skipped and 0 is returned.
					For index = intStartIndex To .Count - 1
						' Entries whose EditFlag is not Registered are skipped, so only Registered
						' entries are collected as target slots.
						If .Item(index).EditFlag <> CEnumDefine.EEditFlag.Registered AndAlso _
						   .Item(index).EditFlag <> CEnumDefine.EEditFlag.Registered Then

							Continue For

						End If

						' トラックインデックスを格納
						ReDim Preserve arrList(intTrackCount)
						' arrList grows by one per matching entry and holds destination indices in
						' ascending order. For example, Registered entries at 2 and 5 with a start
						' of 1 give {2, 5}.
						arrList(intTrackCount) = index

						' トラック数のインクリメント
						intTrackCount += 1

					Next

					' 既存>新規今回設定分の移動
					If intTrackCount > 0 Then

						'今回設定分の設定を行う
						For Each itme As CTrackInfo In sourceList

							' Source items are taken in collection order. Only Appended, Modified
							' or Deleted items use up a slot; other items are passed over.
							Select Case itme.EditFlag

								Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Deleted
									' Stops once every collected slot is filled. With two slots
									' and three changed source items, the third item is dropped
									' and 2 is returned.
									If resultCount >= intTrackCount Then Exit For
									' The source item is converted into the existing destList
									' object in place, so that entry's reference is kept and only
									' its fields change. The return value is not needed.
									ConvertItem(itme, .Item(arrList(resultCount)))
									resultCount += 1

							End Select

						Next

					End If

				End If

			End With

			'更新したトラック数を返却
			Return resultCount

			'■本体処理(End) ----------------------------------

		End Function

		''' <summary>
		''' [トラック設定]へ変換
		''' </summary>
		''' <param name="source">変換元オブジェクト</param>
		''' <param name="dest">変換先オブジェクト</param>
		''' <returns>変換後データ</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As CTrackInfo, _
										   ByVal dest As CTrackInfo) As CTrackInfo

			'■変数宣言(Start) --------------------------------

			Dim intCount As Integer

			'■変数宣言(End) ----------------------------------


			'■判定(Start) ------------------------------------

			If (source Is Nothing) Then
				' A Nothing source returns Nothing and leaves any passed dest untouched.
				Return Nothing
			End If

			' dest is ByVal here, so a newly created object reaches the caller only through the
			' return value.
			If (dest Is Nothing) Then
				dest = New CTrackInfo
			End If

			'■判定(End) --------------------------------------


			With dest

				'■本体処理(Start) ------------------------------

				.TrackSetting = ConvertTrackSetting(source.TrackSetting, _
												Nothing)	                    'トラック設定(トラックID、トラック種別、トラック名等)
				' When the source has no counter, dest.TrackCounter is not assigned: a new dest
				' keeps its default and a reused dest keeps its old counter.
				If (source.TrackCounter IsNot Nothing) Then

					' A new counter object replaces any existing one and every list below is
					' recreated, so counters are rebuilt from the source rather than merged.
					.TrackCounter = New CTrackCounter
					With .TrackCounter

						.TrackID = source.TrackCounter.TrackID                  'カウンタ対象トラックID
						.TrackType = source.TrackCounter.TrackType              'カウンタ対象トラック種別

						'トータルカウンタ
						intCount = 0
						.TotalCounterList = New CTypeCounterCollection
						' Each loop runs 0 to Count-1, so an empty source list gives an empty
						' list. A Nothing list would throw when Count is read.
						For intCount = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intCount), _
																	 Nothing))
						Next

						'コピーカウンタ
						.CopyCounterList = New CTypeCounterCollection
						For intCount = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCount), _
																	Nothing))
						Next

						'プリントカウンタ
						.PrintCounterList = New CTypeCounterCollection
						For intCount = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intCount), _
																	 Nothing))
						Next

						'スキャン、ファクスカウンタ
						.ScanFaxCounterList = New CTypeCounterCollection
						For intCount = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intCount), _
																	   Nothing))
						Next

						'トータルサイズカウンタ
						.TotalSizeCounterList = New CSizeCounterCollection
						' Size counters go through ConvertSizeCounter; the four lists above use
						' ConvertTypeCounter.
						For intCount = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intCount), _
																		 Nothing))
						Next

					End With

				End If

				'編集フラグ
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				'カウンタクリア済再認証検知フラグ
				.IsExecuteCounterClear = source.IsExecuteCounterClear

				'■本体処理(End) --------------------------------

			End With

			' When dest was supplied, this is the same object that was passed in.
			Return dest

		End Function

		''' <summary>
		''' [トラック設定]へ変換
		''' </summary>
		''' <param name="source">変換元オブジェクト</param>
		''' <param name="dest">変換先オブジェクト</param>
		''' <returns>変換後データ</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTrackSetting(ByVal source As CTrackSetting, _
												  ByRef dest As CTrackSetting) As CTrackSetting

			'■判定(Start) ------------------------------------

			If (dest Is Nothing) Then
				' dest is ByRef, so a created object is also written back to the caller's
				' variable. ConvertItem passes a Nothing literal, so there it only comes back
				' through the return value.
				dest = New CTrackSetting
			End If

			'■判定(End) --------------------------------------

			With dest

				'■本体処理(Start) ------------------------------

				.TrackID = source.TrackID                  'トラックID
				.TrackType = source.TrackType              'トラックタイプ
				.TrackName = source.TrackName              'トラック名
				.TrackInfo = source.TrackInfo               'トラック補足コメント
				.EnableTrackPassword = source.EnableTrackPassword    'パスワード設定値
				.TrackPassword = source.TrackPassword         '暗号化されたパスワード情報(中身は未定)

				'トータルプリント
				With .TotalPrint

					' Sub-objects are written through dest's existing members and read from the
					' source's, so both must already hold these objects.
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn

				End With

				'白黒プリント
				With .BwPrint

					.IsLimitOn = source.BwPrint.IsLimitOn                  ' 制限ON/OFF(TotalPrint/Bw/color)の制限値
					' This copied IsPrint value is always overwritten by the FunctionLimit check
					' below, so it does not survive.
					.IsPrint = source.BwPrint.IsPrint                     ' 白黒プリント
					.Limit = source.BwPrint.Limit                       ' プリント枚数(コピー、プリント等の印刷ジョブ)の制限値

				End With

				'カラープリント
				With .ColorPrint

					.IsLimitOn = source.ColorPrint.IsLimitOn                  ' 制限ON/OFF(TotalPrint/Bw/color)の制限値
					.IsPrint = source.ColorPrint.IsPrint                     ' カラープリント
					.Limit = source.ColorPrint.Limit                       ' プリント枚数(コピー、プリント等の印刷ジョブ)の制限値

				End With

				'カラー送信許可
				With .ColorSend

					' Likewise always overwritten below by the fax and scan check.
					.IsSend = source.ColorSend.IsSend

				End With

				'Box制限
				With .BoxNumberLimit

					.IsLimitOn = source.BoxNumberLimit.IsLimitOn               ' Box枚数制限の制限値
					.Limit = source.BoxNumberLimit.Limit                    ' カスタムボックス枚数情報
					.LimitOn = source.BoxNumberLimit.LimitOn                 'ボックス制限ON/OFF
					' Both the IsLimitOn/LimitOn pair and the Limit/LimitValue pair are copied
					' separately.
					.LimitValue = source.BoxNumberLimit.LimitValue

				End With

				' The inner With reads from the source, so dest is written by name here.
				With source.FunctionLimit

					' VaーVb期間用独自仕様
					If "All".Equals(.EnableCopy2) OrElse _
						 "All".Equals(.EnablePrintSend2) OrElse _
						 "All".Equals(.EnablePrint2) Then

						' "All" in any of the three copy and print fields is checked before
						' "BlackOnly". For example, EnableCopy2 "BlackOnly" with EnablePrint2
						' "All" enables both colour and black-and-white.
						dest.ColorPrint.IsPrint = True
						dest.BwPrint.IsPrint = True

					ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse _
								 "BlackOnly".Equals(.EnablePrintSend2) OrElse _
								 "BlackOnly".Equals(.EnablePrint2) Then

						' Black-and-white only, when no field is "All" and at least one is
						' "BlackOnly".
						dest.ColorPrint.IsPrint = False
						dest.BwPrint.IsPrint = True

					Else

						' Any other value, including Nothing (for which "All".Equals returns
						' False), disables both.
						dest.ColorPrint.IsPrint = False
						dest.BwPrint.IsPrint = False

					End If

					' Colour sending depends only on fax send or scan being "All"; "BlackOnly" in
					' those fields leads to False.
					If "All".Equals(.EnableFaxSend2) OrElse _
						"All".Equals(.EnableScan2) Then

						dest.ColorSend.IsSend = True

					Else

						dest.ColorSend.IsSend = False

					End If

				End With

				'■本体処理(End) --------------------------------

			End With

			Return dest

		End Function

		''' <summary>
		''' [トラック別タイプカウンタ]へ変換
		''' </summary>
		''' <param name="source">変換元オブジェクト</param>
		''' <param name="dest">変換先オブジェクト</param>
		''' <returns>変換後データ</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, _
												  ByRef dest As CTypeCounter) As CTypeCounter

			'■判定(Start) ------------------------------------

			If (dest Is Nothing) Then
				' A created object is also written back through the ByRef dest.
				dest = New CTypeCounter
			End If

			'■判定(End) --------------------------------------

			With dest

				'■本体処理(Start) ------------------------------

				.CounterType = source.CounterType            'カウンタ種別
				' Only the counter type and the count are carried over.
				.Count = source.Count

				'■本体処理(End) --------------------------------

			End With

			Return dest

		End Function

		''' <summary>
		''' [サイズ別タイプカウンタ]へ変換
		''' </summary>
		''' <param name="source">変換元オブジェクト</param>
		''' <param name="dest">変換先オブジェクト</param>
		''' <returns>変換後データ</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, _
												  ByRef dest As CSizeCounter) As CSizeCounter

			'■判定(Start) ------------------------------------

			If (dest Is Nothing) Then
				dest = New CSizeCounter
			End If

			'■判定(End) --------------------------------------

			With dest

				'■本体処理(Start) ------------------------------

				.SizeCode = source.SizeCode            'サイズ種別
				' Only the size code and the count are carried over.
				.Count = source.Count

				'■本体処理(End) --------------------------------

			End With

			Return dest

		End Function

	End Class

End Namespace
