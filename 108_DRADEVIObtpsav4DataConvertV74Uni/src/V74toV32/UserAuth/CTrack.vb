' Converts user-authentication track data from the V74 data objects into V32 data objects.
' CreateCollection builds a new V32 collection, while MoveCollection writes converted items over
' existing V32 entries flagged Modified or Deleted. Both go through ConvertItem. ConvertItem
' copies the edit flag and the clear flag, replaces the track setting through ConvertTrackSetting,
' and rebuilds the counter lists through ConvertTypeCounter and ConvertSizeCounter.
Option Strict Off

Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV32.Common.CCommon

Namespace V74toV32.UserAuth
Public Class CTrack


	''' <summary>
	''' Converts every source item into a new V32 object. A null source item makes ConvertItem
	''' return Nothing, and that Nothing is still passed to Add, so the result has as many entries
	''' as sourceList.
	''' </summary>
	Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CTrackInfoCollection) _
		 As DataObjectV32.Device.UserAuth.CTrackInfoCollection
		Dim source As DataObjectV74.Device.UserAuth.CTrackInfo
		Dim dest As New DataObjectV32.Device.UserAuth.CTrackInfoCollection
		For Each source In sourceList
			dest.Add(ConvertItem(source, Nothing))
		Next
		Return dest
	End Function

	''' <summary>
	''' Overwrites existing destList items in place and returns how many it wrote. destList is never
	''' reassigned, so the caller's collection keeps its item objects, with their contents replaced.
	''' </summary>
	Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CTrackInfoCollection, _
		ByRef destList As DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

		Dim arrEditFoundIndex() As Integer = Nothing
		Dim intEditFoundCount As Integer = 0
		Dim intEditCount As Integer = 0
		Dim intIndex As Integer

		With destList
			' Nothing is written and 0 is returned when intStartIndex is past the last index.
			If intStartIndex <= .Count - 1 Then
				For intIndex = intStartIndex To .Count - 1
					Select Case .Item(intIndex).EditFlag
						Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
							' The index array grows by one per qualifying slot. It stays Nothing
							' when no slot is found, which the count check below guards against.
							' Example: the items at indexes 1 and 3 are Modified or Deleted and
							' intStartIndex is 0, giving slots {1, 3} and a count of 2.
							ReDim Preserve arrEditFoundIndex(intEditFoundCount)
							arrEditFoundIndex(intEditFoundCount) = intIndex
							intEditFoundCount += 1
					End Select
				Next
				If intEditFoundCount > 0 Then
					Dim source As DataObjectV74.Device.UserAuth.CTrackInfo

					' The nth source item with Delete, Modify or NoChange overwrites the nth
					' Modify/Delete slot found in destList. Other source flags are skipped without
					' using a slot. Qualifying items beyond the last slot are not converted.
					For Each source In sourceList
						Select Case source.EditFlag
							Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, _
								DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
								' With slots {1, 3} and three qualifying source items, the first
								' two are written into items 1 and 3, the third ends the loop, and
								' 2 is returned.
								If intEditCount >= intEditFoundCount Then Exit For
								ConvertItem(source, .Item(arrEditFoundIndex(intEditCount)))
								intEditCount += 1
						End Select
					Next
				End If
			End If
		End With
		Return intEditCount
	End Function

	''' <summary>
	''' When dest is supplied it is filled in place rather than replaced. This is what lets
	''' MoveCollection reuse its slots. A null source returns Nothing without touching dest.
	''' </summary>
	Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV32.Device.UserAuth.CTrackInfo) _
		As DataObjectV32.Device.UserAuth.CTrackInfo

		Dim intCount As Integer
		Dim intIndex As Integer

		If source Is Nothing Then
			Return Nothing
		End If

		If dest Is Nothing Then
			dest = New DataObjectV32.Device.UserAuth.CTrackInfo
		End If

		With dest
			' Passing Nothing means a fresh setting object is always assigned. source.TrackSetting
			' must not be Nothing, because ConvertTrackSetting reads its fields without checking.
			.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
			' When source has no counter, dest keeps whatever TrackCounter it already had. In
			' MoveCollection that is the overwritten slot's old counter.
			If source.TrackCounter IsNot Nothing Then
				.TrackCounter = New DataObjectV32.Device.UserAuth.Parameter.CTrackCounter()
				With .TrackCounter
					.TrackID = source.TrackCounter.TrackID
					.TrackType = source.TrackCounter.TrackType
					intIndex = 0
					' Convert TotalCounterList
					.TotalCounterList = New DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
					' For an empty list this gives -1, so the loop body never runs. Each list on
					' source.TrackCounter must be non-null, because Count is read directly.
					intCount = source.TrackCounter.TotalCounterList.Count - 1
					For intIndex = 0 To intCount
						.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
					Next

					' Convert CopyCounterList
					.CopyCounterList = New DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
					intCount = source.TrackCounter.CopyCounterList.Count - 1
					For intIndex = 0 To intCount
						.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
					Next

					' Convert PrintCounterList
					.PrintCounterList = New DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
					intCount = source.TrackCounter.PrintCounterList.Count - 1
					For intIndex = 0 To intCount
						.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
					Next

					' Convert ScanFaxCounterList
					.ScanFaxCounterList = New DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
					intCount = source.TrackCounter.ScanFaxCounterList.Count - 1
					For intIndex = 0 To intCount
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
					Next

					' Convert TotalSizeCounterList
					.TotalSizeCounterList = New DataObjectV32.Device.UserAuth.Parameter.CSizeCounterCollection
					intCount = source.TrackCounter.TotalSizeCounterList.Count - 1
					For intIndex = 0 To intCount
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
					Next
				End With
			End If
			.EditFlag = GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear
		End With
		Return dest

	End Function

	''' <summary>
	''' Copies plain fields, then writes into dest's TotalPrint, BwPrint, ColorPrint, ColorSend and
	''' BoxNumberLimit without creating them, so these sub-objects must already exist on dest.
	''' source must not be Nothing. Because dest is ByRef, a newly created object also reaches the
	''' caller's variable.
	''' </summary>
	Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting) _
	 As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting

		If dest Is Nothing Then
			dest = New DataObjectV32.Device.UserAuth.Parameter.CTrackSetting
		End If
		With dest
			.TrackID = source.TrackID
			.TrackType = source.TrackType
			.TrackName = source.TrackName
			.TrackInfo = source.TrackInfo
			.EnableTrackPassword = source.EnableTrackPassword
			.TrackPassword = source.TrackPassword

			'Map TotalPrint
			With .TotalPrint
				.Limit = source.TotalPrint.Limit
				.IsLimitOn = source.TotalPrint.IsLimitOn
			End With

			'Map TrackPrint
			'V32 has 2 class Print Black and Per and Print Color and Per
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

			'Map ColorSend
			.ColorSend.IsSend = source.ColorSend.IsSend

			'Map BoxNumberLimit
			With .BoxNumberLimit
				.IsLimitOn = source.BoxNumberLimit.IsLimitOn
				.Limit = source.BoxNumberLimit.Limit
				.LimitOn = source.BoxNumberLimit.LimitOn
				.LimitValue = source.BoxNumberLimit.LimitValue
			End With
			' These checks override the IsPrint and IsSend values copied above. The comparisons
			' are case-sensitive, and a null value matches nothing, so it falls to the Else
			' branch. "All" is tested before "BlackOnly". Example: EnableCopy2 = "BlackOnly" with
			' EnablePrint2 = "All" sets both IsPrint flags True.
			With source.FunctionLimit
				If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse _
				   "All".Equals(.EnablePrint2) Then
					dest.ColorPrint.IsPrint = True
					dest.BwPrint.IsPrint = True
				ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse _
					   "BlackOnly".Equals(.EnablePrint2) Then
					dest.ColorPrint.IsPrint = False
					dest.BwPrint.IsPrint = True
				Else
					dest.ColorPrint.IsPrint = False
					dest.BwPrint.IsPrint = False
				End If
				'ScanFax SendLimit
				If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
					dest.ColorSend.IsSend = True
				Else
					dest.ColorSend.IsSend = False
				End If
			End With
		End With
		Return dest
	End Function

	''' <summary>
	''' Copies the counter type and count into dest, creating dest when it is Nothing. ConvertItem
	''' always passes Nothing here, so each call yields a new object.
	''' </summary>
	Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) _
	 As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

		If dest Is Nothing Then
			dest = New DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
		End If
		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With
		Return dest
	End Function

	''' <summary>
	''' Works like ConvertTypeCounter, copying the size code and count instead. source must not be
	''' Nothing.
	''' </summary>
	Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) _
	 As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter

		If dest Is Nothing Then
			dest = New DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
		End If
		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With
		Return dest
	End Function

End Class
End Namespace
