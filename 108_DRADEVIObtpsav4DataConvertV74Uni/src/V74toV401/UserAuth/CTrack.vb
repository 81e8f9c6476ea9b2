' Converts user-auth track records and their counters from the V74 data objects into the V401 data
' objects. CreateCollection builds a new V401 collection, while MoveCollection writes V74 items
' over existing V401 entries. Both pass each item through ConvertItem. ConvertItem delegates the
' nested setting and counter parts to ConvertTrackSetting, ConvertTypeCounter and
' ConvertSizeCounter.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV401.Common

Namespace V74toV401.UserAuth
Public Class CTrack
	''' <summary>
	''' Converts every source item into a newly created V401 object, in source order, so the result
	''' has the same count as sourceList.
	''' </summary>
	Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CTrackInfoCollection) As DataObjectV401.Device.UserAuth.CTrackInfoCollection

		Dim destList As New DataObjectV401.Device.UserAuth.CTrackInfoCollection
		For Each source As DataObjectV74.Device.UserAuth.CTrackInfo In sourceList
			destList.Add(ConvertItem(source, Nothing))
		Next

		Return destList

	End Function
	''' <summary>
	''' Two passes: the first records the positions of destList entries from intStartIndex onward
	''' whose flag is Modified or Deleted. The second overwrites those positions in order with
	''' source items flagged Registered or Modified. Example: start 0, only entries 1 and 3 flagged,
	''' so indexMap = {1,3}; three qualifying source items fill entries 1 and 3, and the function
	''' returns 2.
	''' </summary>
	Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CTrackInfoCollection, _
		ByRef destList As DataObjectV401.Device.UserAuth.CTrackInfoCollection, _
		ByVal intStartIndex As Integer) As Integer
		Dim indexMap As Integer() = Nothing
		Dim editCount As Integer = 0
		Dim editIndex As Integer = 0
		With destList
			' A start index past the last entry skips both passes, so the function returns 0.
			If intStartIndex <= .Count - 1 Then
				'編集数カウント
				For i As Integer = intStartIndex To .Count - 1
					Select Case .Item(i).EditFlag
						Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
							' The map grows by one slot per match, so its length always equals
							' editCount.
							ReDim Preserve indexMap(editCount)
							indexMap(editCount) = i
							editCount += 1
					End Select
				Next

				If editCount > 0 Then
					'変更項目転記
					For Each source As DataObjectV74.Device.UserAuth.CTrackInfo In sourceList
						Select Case source.EditFlag
							Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, _
								DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, _
								DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
								' Once every recorded slot is filled, any further source items are
								' ignored.
								If editIndex >= editCount Then Exit For
								' Passing the existing entry makes ConvertItem fill it in place,
								' including its EditFlag, so the returned reference is not needed.
								ConvertItem(source, .Item(indexMap(editIndex)))
								editIndex += 1
						End Select
					Next
				End If
			End If
		End With
		Return editIndex
	End Function
	''' <summary>
	''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new object when dest is
	''' Nothing, and returns it.
	''' </summary>
	Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV401.Device.UserAuth.CTrackInfo) As DataObjectV401.Device.UserAuth.CTrackInfo
		If source Is Nothing Then
			Return Nothing
		End If
		If dest Is Nothing Then
			dest = New DataObjectV401.Device.UserAuth.CTrackInfo
		End If
		With dest
			' Passing Nothing gives a fresh setting object each time rather than reusing the one
			' already on dest.
			.TrackSetting = _
				ConvertTrackSetting(source.TrackSetting, Nothing)
			' Without a source counter, dest keeps whatever TrackCounter it already had.
			If source.TrackCounter IsNot Nothing Then
				' A new counter and new lists are built each time, so a reused dest never
				' accumulates counters from earlier conversions.
				.TrackCounter = New DataObjectV401.Device.UserAuth.Parameter.CTrackCounter
				With .TrackCounter
					.TrackID = source.TrackCounter.TrackID
					.TrackType = source.TrackCounter.TrackType
					Dim i As Integer = 0
					.TotalCounterList = New DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection
					For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add( _
							ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
					Next
					.CopyCounterList = New DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection
					For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add( _
							ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
					Next
					.PrintCounterList = New DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection
					For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add( _
							ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
					Next
					.ScanFaxCounterList = New DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection
					For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add( _
							ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
					Next

					.TotalSizeCounterList = New DataObjectV401.Device.UserAuth.Parameter.CSizeCounterCollection
					For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add( _
							ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
					Next
				End With
			End If
			.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear
		End With
		Return dest
	End Function
	''' <summary>
	''' The source must not be Nothing because its fields are read directly. Nested values are
	''' written into dest's existing sub-objects rather than replacing them.
	''' </summary>
	Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting
		If dest Is Nothing Then
			dest = New DataObjectV401.Device.UserAuth.Parameter.CTrackSetting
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
			Dim sfl = source.FunctionLimit

			' The IsPrint values copied above are overwritten here from FunctionLimit. "All" in
			' any of the three fields enables both colour and black-and-white printing. Failing
			' that, "BlackOnly" in any of them enables black-and-white only, and anything else
			' disables both. Example: EnableCopy2 "BlackOnly" with EnablePrint2 "All" gives both
			' True. Calling Equals on the literal means a Nothing field simply fails to match.
			If "All".Equals(sfl.EnableCopy2) _
				OrElse "All".Equals(sfl.EnablePrintSend2) _
				OrElse "All".Equals(sfl.EnablePrint2) Then

				dest.ColorPrint.IsPrint = True
				dest.BwPrint.IsPrint = True
			Else
				If "BlackOnly".Equals(sfl.EnableCopy2) _
				OrElse "BlackOnly".Equals(sfl.EnablePrintSend2) _
				OrElse "BlackOnly".Equals(sfl.EnablePrint2) Then
					dest.ColorPrint.IsPrint = False
					dest.BwPrint.IsPrint = True
				Else
					dest.ColorPrint.IsPrint = False
					dest.BwPrint.IsPrint = False
				End If
			End If

			' This overwrites the IsSend copied above: colour sending is on only when fax send or
			' scan is "All", and "BlackOnly" counts as off.
			If "All".Equals(sfl.EnableFaxSend2) _
				OrElse "All".Equals(sfl.EnableScan2) Then
				dest.ColorSend.IsSend = True
			Else
				dest.ColorSend.IsSend = False
			End If

		End With

		Return dest
	End Function

	''' <summary>
	''' Copies type and count. When dest is Nothing a new object is created, and because dest is
	''' ByRef the caller's variable also receives it.
	''' </summary>
	Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter
		If dest Is Nothing Then
			dest = New DataObjectV401.Device.UserAuth.Parameter.CTypeCounter
		End If
		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With
		Return dest
	End Function
	''' <summary>
	''' Works the same way as ConvertTypeCounter, copying the size code and count.
	''' </summary>
	Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter
		If dest Is Nothing Then
			dest = New DataObjectV401.Device.UserAuth.Parameter.CSizeCounter
		End If
		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With
		Return dest
	End Function
End Class
End Namespace
