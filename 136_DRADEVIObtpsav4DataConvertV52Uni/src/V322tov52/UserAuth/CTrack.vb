' Converts user-authentication track records from the V322 data objects into their V52
' counterparts. CreateCollection builds a new V52 list, while MoveCollection writes converted
' items into Appended or Modified entries that already exist in a V52 list. Both route each record
' through ConvertItem, which in turn uses ConvertTrackSetting, ConvertTypeCounter and
' ConvertSizeCounter for the nested parts. All methods are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth

Namespace V322tov52.UserAuth
	''' <summary>
	''' [CTrack] convert class
	''' </summary>
	''' <remarks></remarks>
	Public Class CTrack

		'-----------------------------------------------------------------------
		' public static method [CreateCollection] - create [CTrackInfoCollection] (basic method)
		'-----------------------------------------------------------------------
		Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As DataObjectV52.Device.UserAuth.CTrackInfoCollection
			Dim desList As New DataObjectV52.Device.UserAuth.CTrackInfoCollection

			For Each source As CTrackInfo In sourceList
				' Passing Nothing as the destination makes ConvertItem create a new V52 item, so
				' the result holds one new item per source item, in source order.
				desList.Add(ConvertItem(source, Nothing))
			Next

			Return desList
		End Function

		'-----------------------------------------------------------------------
		' public static method [MoveCollection] - convert [CTrackInfoCollection]
		'-----------------------------------------------------------------------
		Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, ByRef destList As DataObjectV52.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
			' Index scans the destination, arrIndex records the positions of its Appended or
			' Modified entries, intCount counts them, and i counts the source items already moved.
			Dim Index As Integer
			Dim arrIndex As Integer() = Nothing

			Dim intCount As Integer = 0
			Dim i As Integer = 0

			With destList
				' -- Prepare ---------------------------------------------------
				If intStartIndex < .Count Then
					' Searching index of Add/Edit item 
					For Index = intStartIndex To .Count - 1
						' Example: with intStartIndex 2, five entries, Appended at 2, neither flag
						' at 3, and Modified at 4, this gives arrIndex {2, 4} and intCount 2.
						Select Case .Item(Index).EditFlag
							Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
								ReDim Preserve arrIndex(intCount)
								arrIndex(intCount) = Index
								intCount += 1
						End Select
					Next

					' Convert each item
					If intCount > 0 Then
						For Each source As CTrackInfo In sourceList
							' Source items with any other flag are skipped and use up no
							' destination slot.
							Select Case source.EditFlag
								Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered, _
																	DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, _
																	DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
									' The n-th source item flagged INITIAL, ADD or EDIT overwrites
									' the n-th ADD/EDIT entry of the destination found from
									' intStartIndex on, so both lists must keep the same relative
									' order of those items. The move stops once those entries are used.
									If i >= intCount Then Exit For
									' The existing V52 object is updated in place, so the
									' destination list keeps the same item references and the
									' return value is not needed.
									ConvertItem(source, .Item(arrIndex(i)))
									i = i + 1
							End Select
						Next
					End If
				End If
			End With

			' This is the number of destination entries overwritten. It is 0 when intStartIndex is
			' at or past the end of the list or when no Appended or Modified entry was found.
			Return i
		End Function

		'-----------------------------------------------------------------------
		' public static method [ConvertItem] - convert [CTrackInfo]
		'-----------------------------------------------------------------------
		Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As DataObjectV52.Device.UserAuth.CTrackInfo) As DataObjectV52.Device.UserAuth.CTrackInfo
			' A missing source gives Nothing, and a supplied destination is then left untouched.
			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New DataObjectV52.Device.UserAuth.CTrackInfo
			End If

			Dim result As Integer

			With dest
				' Nothing is passed here, so TrackSetting is always replaced by a newly built
				' object rather than updated in place.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

				' When the source has no counters, the destination's current TrackCounter is kept.
				' When it has counters, a new TrackCounter replaces the old one whole.
				If source.TrackCounter IsNot Nothing Then
					.TrackCounter = New DataObjectV52.Device.UserAuth.Parameter.CTrackCounter

					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						' -- [TypeCounterCollection] --------------------------------
						result = 0

						' Add [TotalCounterList]
						.TotalCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
						' Each counter list is rebuilt by index, one converted element per source
						' element, in the same order. An empty source list leaves an empty new
						' collection.
						For result = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(result), Nothing))
						Next

						' Add [CopyCounterList]
						.CopyCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
						For result = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(result), Nothing))
						Next

						' Add [PrintCounterList]
						.PrintCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
						For result = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(result), Nothing))
						Next

						' Add [ScanFaxCounterList]
						.ScanFaxCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
						For result = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(result), Nothing))
						Next

						' Add [TotalSizeCounterList]
						.TotalSizeCounterList = New DataObjectV52.Device.UserAuth.Parameter.CSizeCounterCollection
						For result = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(result), Nothing))
						Next
					End With
				End If

				' The V322 edit flag is translated to the V52 flag through the shared helper, not
				' copied as a raw value.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest
		End Function

		'----------------------------------------------------------------------
		' public static method [ConvertTrackSetting] - convert [CTrackSetting]
		'----------------------------------------------------------------------
		Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV52.Device.UserAuth.Parameter.CTrackSetting
			' Unlike ConvertItem, there is no check for a missing source here. A destination
			' passed in is filled in and also returned through the ByRef parameter.
			If dest Is Nothing Then
				dest = New DataObjectV52.Device.UserAuth.Parameter.CTrackSetting
			End If

			With dest
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword

				' [TotalPrint]
				With .TotalPrint
					' The nested With blocks write into the sub-objects that dest already holds
					' rather than creating new ones.
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With

				' [BwPrint]
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With

				' [ColorPrint]
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With

				' [ColorSend]
				With .ColorSend
					.IsSend = source.ColorSend.IsSend
				End With

				' [BoxNumberLimit]
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With

				With .FunctionLimit
					' The V52 function limits are derived from the two V322 print switches. For
					' example, ColorPrint.IsPrint False with BwPrint.IsPrint True gives
					' "BlackOnly" for copy, scan and print. Any case with colour printing allowed
					' gives "All", and both switches off gives "Off".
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

					' Sending is never set to "Off". It is "All" when colour send is allowed and
					' "BlackOnly" otherwise.
					If source.ColorSend.IsSend Then
						.EnableFaxSend2 = "All"
						.EnablePrintSend2 = "All"
					Else
						.EnableFaxSend2 = "BlackOnly"
						.EnablePrintSend2 = "BlackOnly"
					End If
				End With

				' Both custom patterns are turned off whatever the source holds, since the V322
				' setting has no matching data.
				With .CopyCustomPattern
					.IsEnable = False
				End With

				With .ScanCustomPattern
					.IsEnable = False
				End With
			End With

			Return dest
		End Function

		'------------------------------------------------
		' public static method [ConvertTypeCounter]
		'------------------------------------------------
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
			' Copies the counter type and its count into a new or supplied V52 counter.
			If dest Is Nothing Then
				dest = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function

		'------------------------------------------------
		' public static method [ConvertSizeCounter]
		'------------------------------------------------
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
			' Copies the paper size code and its count into a new or supplied V52 size counter.
			If dest Is Nothing Then
				dest = New DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function

	End Class
End Namespace
