' Converts version 3 track records, with their settings and usage counters, into version 5.0 track
' records. CreateCollection builds a fresh list by passing every source item to ConvertItem with
' no target, while MoveCollection writes converted items over chosen rows of an existing list.
' ConvertItem hands the setting block to ConvertTrackSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter, so both paths end in the same field-by-field copying.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth

Namespace V30toV50.UserAuth
	Public Class CTrack
		''' <summary>
		''' Each source entry yields one destination entry, in source order. A Nothing entry is
		''' added as Nothing, because ConvertItem returns Nothing for it, and an empty source gives
		''' an empty collection.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection
			Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection()
			For Each source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo In sourceList
				destList.Add(CTrack.ConvertItem(source, Nothing))
			Next

			Return destList
		End Function

		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
			' Holds the destination indexes that may be overwritten, grown one slot at a time with
			' ReDim Preserve. ErrRow counts those indexes, and intSourceRow counts the rows
			' already written.
			Dim ErrRowIndex() As Integer
			Dim ErrRow As Integer = 0
			Dim intSourceRow As Integer = 0
			' Nothing is reused unless at least one row lies from intStartIndex to the end, e.g.
			' Count 5 needs intStartIndex of 4 or less.
			If intStartIndex < destList.Count Then
				For intIndex As Integer = intStartIndex To destList.Count - 1
					' Only destination rows flagged Deleted or Modified are collected as targets.
					' For example, with start 1 and rows 1 to 3 flagged Modified, Registered and
					' Deleted, the targets are rows 1 and 3.
					Select Case destList(intIndex).EditFlag
						Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted, DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
							ReDim Preserve ErrRowIndex(ErrRow)
							ErrRowIndex(ErrRow) = intIndex
							ErrRow += 1
					End Select
				Next
				If ErrRow > 0 Then
					' Source items flagged Appended, Registered or NotRegistered fill the targets
					' in order; other items are skipped without using a target. With the two
					' targets above and three qualifying sources, only the first two sources are
					' written, because the loop exits once every target is filled.
					For Each source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo In sourceList
						Select Case source.EditFlag
							Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
								If intSourceRow >= ErrRow Then Exit For
								' The existing destination object is passed in, so ConvertItem
								' fills it in place and the collection slot keeps the same
								' instance.
								ConvertItem(source, destList(ErrRowIndex(intSourceRow)))
								intSourceRow += 1
						End Select
					Next
				End If
			End If

			' Returns the count of rows written, which is 0 when the start index is out of range
			' or no destination row qualifies.
			Return intSourceRow
		End Function

		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo
			' A missing source gives Nothing and leaves any supplied target untouched.
			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo()
			End If

			With dest
				' Nothing is passed as the target, so the setting is always rebuilt as a new
				' object and replaces any setting the reused row held.
				.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)

				' When the source has no counter, the target keeps whatever counter it already
				' had, so a reused row keeps its previous counter values.
				If Not source.TrackCounter Is Nothing Then
					.TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackCounter()
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						Dim intLoop As Integer = 0

						' Each counter list is replaced by a new collection before copying, so
						' entries from a reused row are not mixed with the converted ones.
						.TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
						For intLoop = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(UserAuth.CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(intLoop), Nothing))
						Next

						.CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
						For intLoop = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(UserAuth.CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(intLoop), Nothing))
						Next

						.PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
						For intLoop = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(UserAuth.CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(intLoop), Nothing))
						Next

						.ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
						For intLoop = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(UserAuth.CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intLoop), Nothing))
						Next

						.TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection
						For intLoop = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(UserAuth.CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intLoop), Nothing))
						Next
					End With
				End If
				' The edit flag is translated through CCommon.GetEditFlag rather than copied,
				' because the version 3 and version 5.0 flags are different enum types.
				.EditFlag = v4.DataConvertV53.UnityToUnity.V30toV50.Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest
		End Function

		''' <summary>
		''' Copies the scalar settings and the limit blocks field by field, then derives the version
		''' 5.0 string-valued function limits from the print and send flags. Nested blocks such as
		''' TotalPrint and FunctionLimit are written into directly and not created here.
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting()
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
					' Colour permission decides the result. If colour printing is allowed, all
					' three functions become All whatever the black-and-white flag says;
					' black-and-white alone gives BlackOnly, and neither flag gives Off.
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
					' Sending never becomes Off here: without colour sending, both send functions
					' are set to BlackOnly.
					If source.ColorSend.IsSend Then
						.EnableFaxSend2 = "All"
						.EnablePrintSend2 = "All"
					Else
						.EnableFaxSend2 = "BlackOnly"
						.EnablePrintSend2 = "BlackOnly"
					End If
				End With

				' Custom patterns have no source counterpart and are always switched off.
				With .CopyCustomPattern
					.IsEnable = False
				End With

				With .ScanCustomPattern
					.IsEnable = False
				End With
			End With

			Return dest
		End Function

		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter()
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function

		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter()
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function
	End Class
End Namespace
