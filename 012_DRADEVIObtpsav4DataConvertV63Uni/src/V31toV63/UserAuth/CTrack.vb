' Converts user-authentication track data from the V31 object model into the V63 one.
' CreateCollection builds a new V63 collection. MoveCollection overwrites existing V63 items
' chosen by their edit flag. Both hand each item to ConvertItem, which uses ConvertTrackSetting,
' ConvertTypeCounter and ConvertSizeCounter for the nested parts. Every method is Shared and keeps
' no state between calls, and edit flags are translated through CCommon.GetEditFlag.
Imports V31 = DRADEVIO.bt.psa.v3
Imports V63 = DRADEVIO.bt.psa.v4
Imports V31EditFlag = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag
Imports V63EditFlag = DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag

Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V31toV63.Common

Namespace V31toV63.UserAuth

	Public Class CTrack
		''' <summary>インスタンスを新規に作成してコレクションするメソッド</summary>
		Public Shared Function CreateCollection(sourceList As V31.DataObjectV31.Device.UserAuth.CTrackInfoCollection) As V63.DataObjectV63.Device.UserAuth.CTrackInfoCollection
			' Starts empty and adds one result per source item, in source order; a Nothing source
			' item makes ConvertItem return Nothing, which is what gets passed to Add.
			Dim destList As New CTrackInfoCollection
			For Each item As V31.DataObjectV31.Device.UserAuth.CTrackInfo In sourceList
				' Passing Nothing as the destination makes ConvertItem allocate a fresh
				' CTrackInfo.
				destList.Add(ConvertItem(item, Nothing))
			Next
			Return destList
		End Function

		''' <summary>既にメンバーにあるインスタンスにコピーするメソッド</summary>
		Public Shared Function MoveCollection(sourceList As V31.DataObjectV31.Device.UserAuth.CTrackInfoCollection, ByRef destList As V63.DataObjectV63.Device.UserAuth.CTrackInfoCollection, _
		 ByVal intStartIndex As Integer) As Integer
			Dim i As Integer
			Dim j As Integer
			' Holds the destination indices eligible for reuse; it stays Nothing when none are
			' found, which the intUpdateNum check below guards against.
			Dim intUpdate() As Integer = Nothing
			Dim intUpdateNum As Integer = 0
			Dim intSetNum As Integer = 0
			' Reuses destination slots from intStartIndex onward whose flag is MODIFY or ADD, in
			' index order. Each source item flagged NONE, MODIFY or ADD fills the next such slot;
			' other source flags are skipped and use no slot. For example, with start 1 and slots
			' 2 and 4 flagged, the first eligible item goes to slot 2 and the next to slot 4.
			' Returns the number of items written, 0 when the start index is past Count - 1.
			With destList

				'更新可能なインデックスリスト作成
				If intStartIndex <= (.Count - 1) Then
					For j = intStartIndex To .Count - 1
						Select Case .Item(j).EditFlag
							Case V63EditFlag.Modified, V63EditFlag.Appended
								' Grows the array by one per match while keeping the indices
								' already stored.
								ReDim Preserve intUpdate(intUpdateNum)
								intUpdate(intUpdateNum) = j
								intUpdateNum += 1
						End Select
					Next

					If intUpdateNum > 0 Then
						'更新
						For Each item As V31.DataObjectV31.Device.UserAuth.CTrackInfo In sourceList
							Select Case item.EditFlag
								Case V31EditFlag.Registered, V31EditFlag.Modified, V31EditFlag.Appended
									' Stops once every eligible slot is used, so leftover source
									' items are dropped; with three eligible source items and two
									' slots the method returns 2.
									If intSetNum >= intUpdateNum Then Exit For
									' The return value can be ignored because a non-Nothing
									' destination is filled in place and the same object stays in
									' the collection.
									ConvertItem(item, .Item(intUpdate(intSetNum)))
									intSetNum += 1
							End Select
						Next
					End If
				End If
			End With

			Return intSetNum
		End Function

		''' <summary>既にあるインスタンスにコピーするメソッド</summary>
		Public Shared Function ConvertItem(source As V31.DataObjectV31.Device.UserAuth.CTrackInfo, dest As V63.DataObjectV63.Device.UserAuth.CTrackInfo) As V63.DataObjectV63.Device.UserAuth.CTrackInfo
			' A Nothing source gives Nothing and leaves any supplied destination untouched.
			If source Is Nothing Then Return Nothing
			If dest Is Nothing Then dest = New CTrackInfo
			With dest
				' Passing Nothing means a new setting object always replaces the old one rather
				' than being updated; source.TrackSetting must exist, since its members are read
				' without a check.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
				' When the source has no counter, the destination's TrackCounter is left as it
				' was, so a reused item keeps its previous counter.
				If source.TrackCounter IsNot Nothing Then
					.TrackCounter = New CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType
						Dim i As Integer = 0
						'TotalCounterList,CopyCounterList,PrintCounterList,ScanFaxCounterList,TotalSizeCounterList
						.TotalCounterList = New CTypeCounterCollection
						For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
						Next
						.CopyCounterList = New CTypeCounterCollection
						For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
						Next
						.PrintCounterList = New CTypeCounterCollection
						For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
						Next
						.ScanFaxCounterList = New CTypeCounterCollection
						For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
						Next
						.TotalSizeCounterList = New CSizeCounterCollection
						For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
						Next
					End With
				End If
				' The V31 flag is mapped onto the V63 enum rather than cast, because the two enums
				' are separate types.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With
			Return dest
		End Function
		''' <summary>
		''' Because dest is ByRef, a caller passing a Nothing variable receives the new instance in
		''' it; the callers here pass a literal Nothing, so only the return value matters.
		''' </summary>
		Public Shared Function ConvertTrackSetting(source As V31.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting
			If dest Is Nothing Then dest = New CTrackSetting
			With dest
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword
				' These nested objects are written into, not created, so they must already exist
				' on both the source and the destination.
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
					'Copy,Print,PrintSend:ColorPrintのみでなくBwPrintの判定も加える。
					If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
						.EnableCopy2 = "All"
						.EnablePrintSend2 = "All"
						.EnablePrint2 = "All"
					ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
						.EnableCopy2 = "BlackOnly"
						.EnablePrintSend2 = "BlackOnly"
						.EnablePrint2 = "BlackOnly"
					ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
						.EnableCopy2 = "All"
						.EnablePrintSend2 = "All"
						.EnablePrint2 = "All"
					Else
						.EnableCopy2 = "Off"
						.EnablePrintSend2 = "Off"
						.EnablePrint2 = "Off"
					End If

					'FaxSend,Scan
					If source.ColorSend.IsSend Then
						.EnableFaxSend2() = "All"
						.EnableScan2 = "All"
					Else
						.EnableFaxSend2() = "BlackOnly"
						.EnableScan2 = "BlackOnly"
					End If
				End With
				'CopyCustomPattern
				With .CopyCustomPattern
					' Nothing in V31 feeds the custom patterns, so both are always switched off.
					.IsEnable = False
				End With
				'ScanCustomPattern
				With .ScanCustomPattern
					.IsEnable = False
				End With
			End With
			Return dest
		End Function
		Public Shared Function ConvertTypeCounter(source As V31.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
			' Only the counter type and its count are copied across.
			If dest Is Nothing Then dest = New CTypeCounter
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function
		Public Shared Function ConvertSizeCounter(source As V31.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
			' Mirrors ConvertTypeCounter, copying the size code and its count.
			If dest Is Nothing Then dest = New CSizeCounter
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest
		End Function
	End Class
End Namespace
