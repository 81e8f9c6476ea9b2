' Converts user-authentication track records (settings plus usage counters) from the V322 data
' objects into the V66 ones. CreateCollection builds a new V66 list with one converted item per
' source item. MoveCollection instead overwrites existing destination items whose edit flag is
' Modified or Registered, starting from a given index. Both go through ConvertItem, which rebuilds
' the setting with ConvertTrackSetting and the counter lists with ConvertTypeCounter and
' ConvertSizeCounter. The monochrome flag passed down only changes the function-limit values
' derived in ConvertTrackSetting.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V322toV66.Common
Imports v66Trk = DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports v66Par = DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Imports v322Trk = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports v322Par = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports v66Common = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports v322Common = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common

Namespace V322toV66.UserAuth
	''' <summary>
	''' ユーザ認証関連情報（トラック集計）のクラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CTrack

		''' <summary>
		''' CTrackInfoCollectionのキャスト変換
		''' </summary>
		''' <param name="sourceList">変換元リスト</param>
		''' <param name="IsMonochrome">白黒機種か否か</param>
		''' <returns>v66の値</returns>
		Public Shared Function CreateCollection(ByVal sourceList As v322Trk.CTrackInfoCollection, IsMonochrome As Boolean) As v66Trk.CTrackInfoCollection

			Dim destList As New v66Trk.CTrackInfoCollection

			For Each Item As v322Trk.CTrackInfo In sourceList
				' Passing Nothing as the destination makes ConvertItem allocate a fresh item, so
				' the result has exactly as many entries as the source, and a Nothing source entry
				' is added as Nothing.
				destList.Add(ConvertItem(Item, Nothing, IsMonochrome))
			Next

			Return destList

		End Function

		''' <summary>
		''' トラックの集計情報をコピーする
		''' </summary>
		''' <param name="sourceList">コピー元リスト</param>
		''' <param name="destList">コピー先リスト</param>
		''' <param name="intStartIndex">コピー先の開始インデックス</param>
		''' <param name="IsMonochrome">白黒機種か否か</param>
		''' <returns>コピーした件数</returns>
		Public Shared Function MoveCollection(ByVal sourceList As v322Trk.CTrackInfoCollection, ByRef destList As v66Trk.CTrackInfoCollection, ByVal intStartIndex As Integer, IsMonochrome As Boolean) _
			As Integer

			Dim i As Integer
			Dim j As Integer
			Dim EditIndexes As Integer() = Nothing
			Dim EditItemsCount As Integer = 0
			Dim ProcessCount As Integer = 0
			With destList
				' If the start index is past the last destination item, no slots are collected and
				' the method returns 0.
				If intStartIndex <= .Count - 1 Then
					' Collects, in ascending order, the indexes of destination items flagged
					' Modified or Registered. Example: start 1, four items, items 1 and 3 Modified
					' gives EditIndexes {1,3} and EditItemsCount 2.
					For i = intStartIndex To .Count - 1
						Select Case .Item(i).EditFlag
							Case v66Common.CEnumDefine.EEditFlag.Modified
								' The array grows by one element per hit, so it stays Nothing when
								' nothing qualifies, which the following count check relies on.
								ReDim Preserve EditIndexes(EditItemsCount)
								EditIndexes(EditItemsCount) = i
								EditItemsCount = EditItemsCount + 1
							Case v66Common.CEnumDefine.EEditFlag.Registered
								ReDim Preserve EditIndexes(EditItemsCount)
								EditIndexes(EditItemsCount) = i
								EditItemsCount = EditItemsCount + 1
						End Select
					Next

					If EditItemsCount > 0 Then
						For Each Item As v322Trk.CTrackInfo In sourceList
							Select Case Item.EditFlag
								' Source items with any other edit flag are skipped and do not use
								' up a destination slot.
								Case v322Common.CEnumDefine.EEditFlag.Appended, v322Common.CEnumDefine.EEditFlag.Registered, v322Common.CEnumDefine.EEditFlag.Modified
									' The n-th Add, Initialize_State or Modify source item is
									' written into the n-th edited destination slot, matched by
									' order and not by TrackID. Once every slot is filled, the
									' remaining items are not moved.
									If ProcessCount >= EditItemsCount Then Exit For
									' The existing destination object is updated in place through
									' its reference; its setting and counter sub-objects are
									' replaced by newly built ones.
									ConvertItem(Item, .Item(EditIndexes(ProcessCount)), IsMonochrome)
									ProcessCount = ProcessCount + 1
							End Select
						Next
					End If
				End If
			End With

			' The result is the number of filled slots: the smaller of the qualifying source count
			' and EditItemsCount.
			Return ProcessCount

		End Function

		''' <summary>
		''' トラックの集計情報子をコピーする
		''' </summary>
		''' <param name="source">要素コピー元</param>
		''' <param name="dest">要素コピー先</param>
		''' <param name="IsMonochrome">白黒機種フラグ</param>
		''' <returns>コピーした要素</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As v322Trk.CTrackInfo, ByVal dest As v66Trk.CTrackInfo, IsMonochrome As Boolean) As v66Trk.CTrackInfo

			' A Nothing source returns Nothing without touching a passed destination.
			If source Is Nothing Then
				Return Nothing
			End If

			' A caller-supplied destination is reused so MoveCollection can update list entries in
			' place.
			If dest Is Nothing Then
				dest = New v66Trk.CTrackInfo
			End If

			Dim Index As Integer
			With dest
				' Nothing is passed as the target, so the setting is always a newly created object
				' rather than a reuse of the existing one.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
				' Without a source counter, the destination's current TrackCounter is left
				' unchanged.
				If source.TrackCounter IsNot Nothing Then
					.TrackCounter = New v66Par.CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType
						Index = 0
						' Each of the five counter lists is rebuilt element by element through the
						' converters, so no V322 counter objects end up in the V66 item.
						.TotalCounterList = New v66Par.CTypeCounterCollection
						For Index = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(Index), Nothing))
						Next
						.CopyCounterList = New v66Par.CTypeCounterCollection
						For Index = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(Index), Nothing))
						Next
						.PrintCounterList = New v66Par.CTypeCounterCollection
						For Index = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(Index), Nothing))
						Next
						.ScanFaxCounterList = New v66Par.CTypeCounterCollection
						For Index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(Index), Nothing))
						Next
						.TotalSizeCounterList = New v66Par.CSizeCounterCollection
						For Index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(Index), Nothing))
						Next
					End With
				End If
				' The edit flag is translated through CCommon.GetEditFlag because the V322 and V66
				' flag enums are different types.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest

		End Function

		''' <summary>
		''' トラックの設定情報子をコピーする
		''' </summary>
		''' <param name="source">要素コピー元</param>
		''' <param name="dest">要素コピー先</param>
		''' <param name="IsMonochrome">白黒機種フラグ</param>
		''' <returns>コピーした項目</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTrackSetting(source As v322Par.CTrackSetting, _
												   ByRef dest As v66Par.CTrackSetting, IsMonochrome As Boolean) As v66Par.CTrackSetting

			' Because dest is ByRef, a setting created here is also written back to the caller's
			' variable as well as returned.
			If dest Is Nothing Then
				dest = New v66Par.CTrackSetting
			End If

			With dest
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword
				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With
				With .ColorSend
					.IsSend = source.ColorSend.IsSend
				End With
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With
				With .FunctionLimit
					' For color models the color mode comes from the two print permissions. It is
					' All whenever color printing is allowed, BlackOnly when only black-and-white
					' printing is allowed, and Off when neither is. Example: ColorPrint.IsPrint
					' False and BwPrint.IsPrint True gives BlackOnly for copy, scan and print.
					If Not IsMonochrome Then
						If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
							.EnableCopy2 = "All"
							.EnableScan2 = "All"
							.EnablePrint2 = "All"
						ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
							.EnableCopy2 = "BlackOnly"
							.EnableScan2 = "BlackOnly"
							.EnablePrint2 = "BlackOnly"
						ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
							.EnableCopy2 = "All"
							.EnableScan2 = "All"
							.EnablePrint2 = "All"
						Else
							.EnableCopy2 = "Off"
							.EnableScan2 = "Off"
							.EnablePrint2 = "Off"
						End If
						' Fax send and print send follow only ColorSend.IsSend and never become
						' Off.
						If source.ColorSend.IsSend Then
							.EnableFaxSend2 = "All"
							.EnablePrintSend2 = "All"
						Else
							.EnableFaxSend2 = "BlackOnly"
							.EnablePrintSend2 = "BlackOnly"
						End If
					Else
						' On monochrome models copy, print and print send are always All. Scan
						' instead follows ColorSend.IsSend together with fax send.
						.EnableCopy2 = "All"
						.EnablePrint2 = "All"
						.EnablePrintSend2 = "All"
						If source.ColorSend.IsSend Then
							.EnableFaxSend2 = "All"
							.EnableScan2 = "All"
						Else
							.EnableFaxSend2 = "BlackOnly"
							.EnableScan2 = "BlackOnly"
						End If
					End If

				End With
				' The custom patterns have no V322 counterpart and are always disabled.
				With .CopyCustomPattern
					.IsEnable = False
				End With
				With .ScanCustomPattern
					.IsEnable = False
				End With
			End With

			Return dest

		End Function

		''' <summary>
		''' タイプカウンタのコピー
		''' </summary>
		''' <param name="source">コピー元</param>
		''' <param name="dest">コピー先</param>
		''' <returns>コピー先</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(source As v322Par.CTypeCounter, _
												  ByRef dest As v66Par.CTypeCounter) As v66Par.CTypeCounter
			' dest is ByRef, so a counter created here also replaces the caller's Nothing
			' variable. Only the type and count are carried over.
			If dest Is Nothing Then
				dest = New v66Par.CTypeCounter()
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function

		''' <summary>
		''' サイズカウンタのコピー
		''' </summary>
		''' <param name="source">コピー元</param>
		''' <param name="dest">コピー先</param>
		''' <returns>コピー先</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(source As v322Par.CSizeCounter, _
												  ByRef dest As v66Par.CSizeCounter) As v66Par.CSizeCounter
			' Same pattern as the type counter: creates the target when Nothing, then copies the
			' size code and count.
			If dest Is Nothing Then
				dest = New v66Par.CSizeCounter()
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest
		End Function

	End Class
End Namespace
