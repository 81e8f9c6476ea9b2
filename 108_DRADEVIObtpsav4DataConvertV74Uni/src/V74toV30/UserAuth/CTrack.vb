' Converts track records of the user-authentication model from the V74 data objects into the V30
' data objects. CreateCollection builds a new V30 list, while MoveCollection writes converted
' items over the existing V30 entries that are flagged Modified or Deleted. Both go through
' ConvertItem. ConvertItem rebuilds each record's setting through ConvertTrackSetting and its
' counters through ConvertTypeCounter and ConvertSizeCounter.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV30.Common

Namespace V74toV30.UserAuth
	Public Class CTrack
		''' <summary>CTrackInfo のリストを変換する。</summary>
		''' <param name="sourceList">変換前の CTrackInfo のインスタンスを格納したリスト。</param>
		''' <returns>変換後の CTrackInfo のインスタンスを格納したリスト。</returns>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
			Dim result As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
			For Each item As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo In sourceList
				' A Nothing entry in sourceList becomes a Nothing entry in result, because
				' ConvertItem returns Nothing for it.
				result.Add(CTrack.ConvertItem(item, Nothing))
			Next
			Return result
		End Function
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection, _
								ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
								ByVal intStartIndex As Integer _
							) As Integer
			' Holds the destList indexes of reusable slots in ascending order. It grows by one
			' element per match through ReDim Preserve, and intChangeCount is its length.
			Dim intChangeMap As Integer() = Nothing
			Dim intChangeCount As Integer = 0
			Dim intSourceIndex As Integer = 0
			' Nothing is written and 0 is returned when intStartIndex is past the last index.
			If intStartIndex <= destList.Count - 1 Then
				Dim intDestIndex As Integer
				' Only slots from intStartIndex onward are scanned. For example, with
				' intStartIndex 1 and Modified or Deleted entries at 1, 2 and 3, the map becomes
				' {1,2,3}.
				For intDestIndex = intStartIndex To destList.Count - 1
					Select Case destList(intDestIndex).EditFlag
						Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
							ReDim Preserve intChangeMap(intChangeCount)
							intChangeMap(intChangeCount) = intDestIndex
							intChangeCount += 1
					End Select
				Next intDestIndex
				If intChangeCount > 0 Then
					For Each item As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo In sourceList
						' Source items are matched to the slots in source order. Continuing the
						' example, the first three qualifying source items go to slots 1, 2 and 3,
						' and items with any other flag are skipped without using a slot.
						Select Case item.EditFlag
							Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, _
								DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, _
								DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
								' The returned object is not stored back into destList.
								' Qualifying items beyond the last slot are not converted.
								If intSourceIndex >= intChangeCount Then Exit For
								' ConvertItem replaces the slot's TrackSetting and overwrites its
								' EditFlag with the source item's mapped flag.
								CTrack.ConvertItem(item, destList(intChangeMap(intSourceIndex)))
								intSourceIndex += 1
						End Select
					Next
				End If
			End If
			' Returns the number of destList slots overwritten. This is 0 when there are no slots
			' to reuse or no qualifying source items.
			Return intSourceIndex
		End Function
		''' <summary>CTrackInfo を変換する。</summary>
		''' <param name="source">変換前の CTrackInfo のインスタンスを格納したオブジェクト。</param>
		''' <param name="dest">変換後の CTrackInfo のインスタンスを設定するオブジェクト。</param>
		''' <returns>変換後の CTrackInfo のインスタンスを設定したオブジェクト、または Nothing。</returns>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
			' A Nothing source leaves dest unchanged.
			If source Is Nothing Then Return Nothing
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
			End If
			With dest
				' Passing Nothing makes a fresh setting object each time, so any setting already
				' on dest is discarded. source.TrackSetting must be set, because
				' ConvertTrackSetting reads its members without a check.
				.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)
				' When the source has no counter, dest.TrackCounter is left as it was. For a
				' reused slot, that means its old counter remains.
				If Not source.TrackCounter Is Nothing Then
					.TrackCounter = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType
						Dim intIndex As Integer = 0
						' Each counter list is rebuilt from empty, so entries from a reused slot
						' do not carry over. Every source counter list must be non-Nothing.
						.TotalCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
						Next
						.CopyCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
						Next
						.PrintCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
						Next
						.ScanFaxCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
						Next
						.TotalSizeCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounterCollection
						For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
						Next
					End With
				End If
				' The V74 edit flag is mapped to the V30 enum through CCommon.GetEditFlag, not
				' copied directly.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With
			Return dest
		End Function
		''' <summary>
		''' dest is ByRef, so a caller passing a Nothing variable receives the created object.
		''' Values are written into dest's existing TotalPrint, BwPrint, ColorPrint, ColorSend and
		''' BoxNumberLimit objects rather than new ones.
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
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
				.ColorSend.IsSend = source.ColorSend.IsSend
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With
			End With


			' Overrides the IsPrint values copied above. Any "All" across the three settings wins,
			' then any "BlackOnly", and otherwise both are False. For example, EnableCopy2
			' "BlackOnly" with EnablePrint2 "All" gives both True. Comparisons are exact and
			' case-sensitive, and a Nothing value matches neither.
			With source.FunctionLimit
				If "All".Equals(.EnableCopy2) OrElse _
					"All".Equals(.EnablePrintSend2) OrElse _
					"All".Equals(.EnablePrint2) Then
					dest.ColorPrint.IsPrint = True
					dest.BwPrint.IsPrint = True
				ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse _
					"BlackOnly".Equals(.EnablePrintSend2) OrElse _
					"BlackOnly".Equals(.EnablePrint2) Then
					dest.ColorPrint.IsPrint = False
					dest.BwPrint.IsPrint = True
				Else
					dest.ColorPrint.IsPrint = False
					dest.BwPrint.IsPrint = False
				End If
				' Overrides the copied IsSend value. Only "All" on fax send or scan enables it, so
				' "BlackOnly" there yields False.
				If "All".Equals(.EnableFaxSend2) OrElse _
				   "All".Equals(.EnableScan2) Then
					dest.ColorSend.IsSend = True
				Else
					dest.ColorSend.IsSend = False
				End If
			End With

			Return dest
		End Function
		''' <summary>
		''' Copies the counter type and count. source must not be Nothing, and a Nothing dest is
		''' replaced through ByRef.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
			End If
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function
		''' <summary>
		''' Same pattern as ConvertTypeCounter, copying the size code and count.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
			End If
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest
		End Function
	End Class
End Namespace
