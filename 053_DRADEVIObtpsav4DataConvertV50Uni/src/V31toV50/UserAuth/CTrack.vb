' Converts user-authentication track records from the V31 data objects into their V50
' counterparts. CreateCollection builds a fresh V50 collection by running ConvertItem on every
' source item. MoveCollection instead writes source items into existing V50 entries that are
' flagged Appended or Modified. ConvertItem is the shared core: it rebuilds the track setting
' through ConvertTrackSetting and the counter lists through ConvertTypeCounter and
' ConvertSizeCounter, then maps the edit flag. All methods are Shared and keep no state between
' calls.
Imports System
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50


Namespace V31toV50.UserAuth
	Public Class CTrack
		''' <summary>
		''' TrackInfo情報クラスのコレクション・クラスを生成します
		''' </summary>
		''' <param name="sourceList">トラック情報リスト</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection( _
			  ByVal sourceList As V31.Device.UserAuth.CTrackInfoCollection _
		) As V50.Device.UserAuth.CTrackInfoCollection


			' Items are added in source order; a Nothing source item becomes a Nothing entry,
			' because ConvertItem returns Nothing for it.
			Dim result As New V50.Device.UserAuth.CTrackInfoCollection

			'
			''        変換元のコレクションリストをCTrackInfoクラスに
			'
			For Each sourceData As V31.Device.UserAuth.CTrackInfo In sourceList
				'
				'変換したリストをコレクションにいれる。
				'
				result.Add(ConvertItem(sourceData, Nothing))
			Next

			'
			'        終了
			'
			Return result
		End Function

		''' <summary>
		''' コレクションリストを移行します
		''' </summary>
		''' <param name="sourceList">移行元データ</param>
		''' <param name="destList">移行先データ</param>
		''' <param name="intStartIndex">コピー先コレクション始点インデックス</param>
		''' <returns>新規設定又は更新数</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As V31.Device.UserAuth.CTrackInfoCollection, ByRef destList As V50.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

			' Positions in destList, from intStartIndex on, that may be overwritten; the array
			' grows one slot at a time through ReDim Preserve.
			Dim indexList() As Integer = Nothing
			Dim indexCount As Integer = 0
			' Next slot in indexList to fill; it ends up as the number of destination items
			' overwritten, which is the return value.
			Dim updateSrcIndex As Integer = 0

			With destList
				'
				'        加工対象となる変換先コレクションに存在する編集フラグが「Noedit」ではない
				'        変換先要素を対象とする
				'
				If (intStartIndex < .Count) Then
					For i As Integer = intStartIndex To .Count - 1
						' Only Appended and Modified destination items qualify; every other flag
						' is skipped through Continue For.
						Select Case (.Item(i).EditFlag)
							Case V50.Device.Common.CEnumDefine.EEditFlag.Appended, V50.Device.Common.CEnumDefine.EEditFlag.Modified
							Case Else
								Continue For
						End Select

						ReDim Preserve indexList(indexCount)
						indexList(indexCount) = i
						indexCount = indexCount + 1
					Next i

					'
					'                移行対象が存在すればコレクション要素の変換を実行します
					'
					If 0 < indexCount Then
						' Example: destList has 5 items and intStartIndex is 2, with items 2 and 4
						' Modified and item 3 carrying another flag, so indexList is {2, 4}. With
						' sources flagged Registered, another flag, Appended, Modified, the first
						' fills item 2, the second is skipped, the third fills item 4, and the
						' fourth hits Exit For, so 2 is returned.
						For Each sourceData As V31.Device.UserAuth.CTrackInfo In sourceList
							'
							'                        各要素の変換処理を行い、戻り値としてコレクションへの項目の追加又は更新処理を行います
							'                        更新処理の場合もとの要素があればそこにデータはコピーされます。
							'
							Select Case (sourceData.EditFlag)
								Case V31.Device.Common.CEnumDefine.EEditFlag.Registered, _
									 V31.Device.Common.CEnumDefine.EEditFlag.Appended, _
									 V31.Device.Common.CEnumDefine.EEditFlag.Modified
									' Sources are matched to the collected destination slots by
									' position, not by TrackID. Each source flagged NoEdit, add or
									' update takes the next slot; once every slot is filled, the
									' remaining sources are left out.
									If updateSrcIndex >= indexCount Then Exit For
									' Passing the existing item as dest makes ConvertItem
									' overwrite it in place, so its returned reference is not
									' needed here.
									ConvertItem(sourceData, .Item(indexList(updateSrcIndex)))
									updateSrcIndex = updateSrcIndex + 1
							End Select
						Next
					End If
				End If
			End With
			'
			'        終了
			'
			Return updateSrcIndex
		End Function


		''' <summary>
		''' トラック情報クラス変換処理
		''' </summary>
		''' <param name="source">トラック情報リクエストクラス(V 3.1)</param>
		''' <param name="dest">トラック情報リクエストクラス(V 5.0)</param>
		''' <returns>トラック情報リクエストクラス(V 5.0)</returns>
		''' <remarks>v3.1->v5.0</remarks>
		Public Shared Function ConvertItem(ByVal source As V31.Device.UserAuth.CTrackInfo,
					  ByVal dest As V50.Device.UserAuth.CTrackInfo) As V50.Device.UserAuth.CTrackInfo
			' A Nothing source yields Nothing and leaves dest untouched.
			If source Is Nothing Then
				Return Nothing
			End If

			' When dest is given, its fields are overwritten in place; otherwise a new V50 item is
			' built and returned.
			If dest Is Nothing Then dest = New V50.Device.UserAuth.CTrackInfo()

			Dim loopCounter As Integer

			With dest

				' The setting is always rebuilt as a new object, replacing any setting dest
				' already held.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

				' When the source has no counter, dest keeps whatever TrackCounter it already had.
				If source.TrackCounter IsNot Nothing Then
					.TrackCounter = New V50.Device.UserAuth.Parameter.CTrackCounter()
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType
						'
						'TotalCounter用のデータクラスセット

						loopCounter = 0
						' Each counter list is replaced by a new collection holding one converted
						' entry per source entry, in source order, so all four type lists and the
						' size list must exist on the source counter.
						.TotalCounterList = New V50.Device.UserAuth.Parameter.CTypeCounterCollection()

						For loopCounter = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(loopCounter), Nothing))
						Next

						'
						'CopyCounter用データクラスセット
						'
						.CopyCounterList = New V50.Device.UserAuth.Parameter.CTypeCounterCollection()
						For loopCounter = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(loopCounter), Nothing))
						Next

						'
						'PrintCounter用データクラスセット
						'
						.PrintCounterList = New V50.Device.UserAuth.Parameter.CTypeCounterCollection()
						For loopCounter = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(loopCounter), Nothing))
						Next

						'
						'ScanFaxCounter用データクラスセット
						'
						.ScanFaxCounterList = New V50.Device.UserAuth.Parameter.CTypeCounterCollection()
						For loopCounter = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(loopCounter), Nothing))
						Next

						' Size counters go through ConvertSizeCounter, which copies a size code
						' and count instead of a counter type.
						.TotalSizeCounterList = New V50.Device.UserAuth.Parameter.CSizeCounterCollection()
						For loopCounter = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(loopCounter), Nothing))
						Next

					End With
				End If

				' The V31 edit flag is translated through CCommon.GetEditFlag rather than assigned
				' directly, since the two versions use separate enum types.
				.EditFlag = V31toV50.Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With
			Return dest
		End Function

		''' <summary>
		''' COPY属性クラス変換処理
		''' </summary>
		''' <param name="source">トラック情報リクエストクラス(V 3.1)</param>
		''' <param name="dest">トラック情報リクエストクラス(V 5.0)</param>
		''' <returns>トラック情報リクエストクラス(V 5.0)</returns>
		''' <remarks>v3.1->v5.0</remarks>
		Public Shared Function ConvertTrackSetting(
					  ByVal source As V31.Device.UserAuth.Parameter.CTrackSetting,
					  ByRef dest As V50.Device.UserAuth.Parameter.CTrackSetting) As V50.Device.UserAuth.Parameter.CTrackSetting

			' dest is ByRef, so a caller passing a Nothing variable gets the new object back in it
			' as well as in the return value.
			If dest Is Nothing Then dest = New V50.Device.UserAuth.Parameter.CTrackSetting()
			With dest
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword

				'TotalPrint
				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With

				'BwPrint
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With

				'ColorPrint
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With

				'ColorSend
				With .ColorSend
					.IsSend = source.ColorSend.IsSend
				End With

				'Boxパスワード制限
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With

				'
				'機能制限(FunctionLimit)
				'
				'モノクロ・カラープリントプロパティをマージする
				'
				With .FunctionLimit
					' Merges the two V31 print switches into one V50 level. Color allowed gives
					' All whether or not black-and-white is, black-and-white alone gives
					' BlackOnly, and neither gives Off. Example: ColorPrint.IsPrint False with
					' BwPrint.IsPrint True sets copy, print-send and print to BlackOnly.
					If (source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint) Then
						.EnableCopy2 = "All"
						.EnablePrintSend2 = "All"
						.EnablePrint2 = "All"
					ElseIf (source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint) Then
						.EnableCopy2 = "BlackOnly"
						.EnablePrintSend2 = "BlackOnly"
						.EnablePrint2 = "BlackOnly"
					ElseIf (source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False) Then
						.EnableCopy2 = "All"
						.EnablePrintSend2 = "All"
						.EnablePrint2 = "All"
					Else
						.EnableCopy2 = "Off"
						.EnablePrintSend2 = "Off"
						.EnablePrint2 = "Off"
					End If
					'
					'Colorが有効ならカラースキャン
					'
					If (source.ColorSend.IsSend) Then
						.EnableFaxSend2 = "All"
						.EnableScan2 = "All"
					Else
						' Without color send, fax and scan fall back to BlackOnly, so this mapping
						' never produces Off.
						.EnableFaxSend2 = "BlackOnly"
						.EnableScan2 = "BlackOnly"
					End If
				End With

				'
				'Custom置換機能制限（カスタムコピーパターン)
				'新規にテーブル情報に追加するため、変更可能OFFデータを作成する
				'
				With .CopyCustomPattern
					' Both custom patterns are disabled without reading anything from the source.
					.IsEnable = False
				End With

				'
				'Custom置換機能制限（カスタムスキャンパターン)
				'新規にテーブル情報に追加するため、変更可能OFFデータを作成する
				'
				With .ScanCustomPattern
					.IsEnable = False
				End With

			End With
			Return dest
		End Function

		''' <summary>
		''' トラックカウンタ(TotalCounter/CopyCounter/PrintCounter/ScanFaxCounter)TypeCounterクラス変換処理
		''' </summary>
		''' <param name="source">トラック情報リクエストクラス(V 3.1)</param>
		''' <param name="dest">トラック情報リクエストクラス(V 5.0)</param>
		''' <returns>トラック情報リクエストクラス(V 5.0)</returns>
		''' <remarks>v3.1->v5.0</remarks>
		Public Shared Function ConvertTypeCounter(
					  ByVal source As V31.Device.UserAuth.Parameter.CTypeCounter,
					  ByRef dest As V50.Device.UserAuth.Parameter.CTypeCounter) As V50.Device.UserAuth.Parameter.CTypeCounter

			' Copies counter type and count only; like the other converters, it reuses dest when
			' given and creates it when Nothing.
			If dest Is Nothing Then dest = New V50.Device.UserAuth.Parameter.CTypeCounter()
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest

		End Function

		''' <summary>
		''' トラックカウンタ(TotalSizeCounter)SizeCounterクラス変換処理
		''' </summary>
		''' <param name="source">トラック情報リクエストクラス(V 3.1)</param>
		''' <param name="dest">トラック情報リクエストクラス(V 5.0)</param>
		''' <returns>トラック情報リクエストクラス(V 5.0)</returns>
		''' <remarks>v3.1->v5.0</remarks>
		Public Shared Function ConvertSizeCounter(
					  ByVal source As V31.Device.UserAuth.Parameter.CSizeCounter,
					  ByRef dest As V50.Device.UserAuth.Parameter.CSizeCounter) As V50.Device.UserAuth.Parameter.CSizeCounter

			' Same pattern as ConvertTypeCounter, with a size code in place of the counter type.
			If dest Is Nothing Then dest = New V50.Device.UserAuth.Parameter.CSizeCounter()
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest

		End Function
	End Class
End Namespace
