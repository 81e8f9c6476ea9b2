' Copies track records between collections of the same CTrackInfo type field by field, so the
' result shares no track, counter or setting objects with the input. CreateCollection builds a new
' list by passing every item to ConvertItem with no destination. MoveCollection instead hands
' existing destination entries to ConvertItem, so their contents are overwritten in place.
' ConvertItem rebuilds the setting through ConvertTrackSetting and each counter list through
' ConvertTypeCounter and ConvertSizeCounter, and it maps the edit flag with CCommon.GetEditFlag.
Namespace V52toV422.UserAuth
Public Class CTrack

#Region "interface"
	''' <summary>
    ''' Function to create deep copy object of CTrackInfoCollection
	''' </summary>
    ''' <param name="sourceList">object that want to create deep copy</param>
    ''' <returns>deep copy object of input(send to server)</returns>
	Public Shared Function CreateCollection( _
		ByVal sourceList As DataObjectV5211.Device.UserAuth.CTrackInfoCollection _
	) As DataObjectV5211.Device.UserAuth.CTrackInfoCollection
		' Items keep their source order. A Nothing item yields a Nothing entry, and an empty
		' source gives an empty collection.
		Dim dest As New DataObjectV5211.Device.UserAuth.CTrackInfoCollection
		For Each item As DataObjectV5211.Device.UserAuth.CTrackInfo In sourceList
			dest.Add(ConvertItem(item, Nothing))
		Next
		Return dest
	End Function

	''' <summary>
    ''' Function to copy data of CTrackInfoCollection object to defined collection object
	''' </summary>
    ''' <param name="sourceList">source</param>
    ''' <param name="destList">destination</param>
    ''' <param name="intStartIndex"></param>
    ''' <returns>no of converted items</returns>
	Public Shared Function MoveCollection( _
		ByVal sourceList As DataObjectV5211.Device.UserAuth.CTrackInfoCollection, _
		ByRef destList As DataObjectV5211.Device.UserAuth.CTrackInfoCollection, _
		ByVal intStartIndex As Integer _
		) As Integer

		Dim index, move_index As Integer
		Dim index_buf() As Integer = Nothing
		move_index = 0
		Dim sourceindex As Integer = 0

		' Nothing is written unless intStartIndex is below Count; otherwise 0 is returned.
		With destList
			'New追加方式
			If intStartIndex < .Count Then
				' First pass: record the positions, from intStartIndex on, of destination entries
				' flagged Appended or Deleted. These are the only slots that source data may
				' overwrite.
				For index = intStartIndex To .Count - 1
					'新規/削除
					Select Case .Item(index).EditFlag
						Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, _
						DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
							'新規/削除の場合
						Case Else
							Continue For
					End Select
					' The buffer grows by one per matching slot, so index_buf always holds exactly
					' move_index positions in ascending order.
					ReDim Preserve index_buf(move_index)
					index_buf(move_index) = index
					move_index += 1
				Next

				If move_index > 0 Then
					' Second pass: each source item flagged Registered or Modified is written into
					' the next recorded slot, in order, until the slots run out. Other source
					' items are skipped without using a slot. Example: destination flags
					' Registered, Appended, Deleted, Appended with intStartIndex 1 give slots 1, 2
					' and 3; source flags Modified, Appended, Registered fill slots 1 and 2, leave
					' slot 3 unchanged and return 2.
					For Each sourceItem As DataObjectV5211.Device.UserAuth.CTrackInfo In sourceList
						Select Case sourceItem.EditFlag
							'変更の場合
							Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
							DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
							DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
								If sourceindex >= move_index Then Exit For
								' The existing entry is passed as the destination, so ConvertItem
								' writes into it and its return value is not needed. The entry's
								' EditFlag then comes from the source item.
								ConvertItem(sourceItem, .Item(index_buf(sourceindex)))
								sourceindex += 1
							Case Else
								'なにもしない
						End Select
					Next
				End If
			End If
		End With
		' The number of slots written, which is at most move_index. It is 0 when no slot or no
		' eligible source item was found.
		Return sourceindex
	End Function

#End Region

#Region "private/internal"
	''' <summary>
	''' Fills dest from source, creating dest when it is Nothing, and returns it. A Nothing source
	''' returns Nothing without touching dest.
	''' </summary>
	Public Shared Function ConvertItem( _
		ByVal source As DataObjectV5211.Device.UserAuth.CTrackInfo, _
		ByVal dest As DataObjectV5211.Device.UserAuth.CTrackInfo _
	) As DataObjectV5211.Device.UserAuth.CTrackInfo

		If source Is Nothing Then Return Nothing
		If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.CTrackInfo
		Dim index As Integer
		With dest
			' TrackSetting is always replaced by a newly built object, even when dest already
			' existed. source.TrackSetting must be set, because ConvertTrackSetting reads it
			' without a check.
			.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
			' When the source has no counter, the destination's TrackCounter is left as it was.
			' Otherwise a new counter is built and every list is recreated, so counts from an
			' earlier dest are not kept.
			If Not source.TrackCounter Is Nothing Then
				.TrackCounter = New DataObjectV5211.Device.UserAuth.Parameter.CTrackCounter
				With .TrackCounter
					.TrackID = source.TrackCounter.TrackID
					.TrackType = source.TrackCounter.TrackType

					index = 0
					' Each list is copied element by element in the same order. Every source list
					' must be non-Nothing, since its Count is read directly.
					.TotalCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
					For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
					Next
					.CopyCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
					For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
					Next
					.PrintCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
					For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
					Next
					.ScanFaxCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
					For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
					Next
					.TotalSizeCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection
					For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
					Next
				End With
			End If
			' The flag is not copied as is but mapped through CCommon.GetEditFlag.
			.EditFlag = V52toV422.Common.CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear
		End With

		Return dest
	End Function

	''' <summary>
	''' Copies the track setting fields into dest, creating dest when it is Nothing. The nested
	''' ColorSend and BoxNumberLimit objects of dest are written into rather than created here.
	''' </summary>
	Public Shared Function ConvertTrackSetting( _
			ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting, _
			ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting
		If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting
		With dest
			.TrackID = source.TrackID
			.TrackType = source.TrackType
			.TrackName = source.TrackName
			.TrackInfo = source.TrackInfo
			.EnableTrackPassword = source.EnableTrackPassword
			.TrackPassword = source.TrackPassword
			.AccountStop = source.AccountStop
			With .ColorSend
				.IsSend = source.ColorSend.IsSend
			End With
			With .BoxNumberLimit
				.IsLimitOn = source.BoxNumberLimit.IsLimitOn
				.Limit = source.BoxNumberLimit.Limit
				.LimitOn = source.BoxNumberLimit.LimitOn
				.LimitValue = source.BoxNumberLimit.LimitValue
			End With
			''20170814 added begin
			With source.FunctionLimit
				' The copied IsSend is overridden. It becomes True when either the fax-send or the
				' scan limit string is exactly "All" (an ordinal, case-sensitive comparison), and
				' False otherwise, including when both are Nothing. Example: EnableFaxSend2 "Off"
				' and EnableScan2 "All" give True.
				If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
					dest.ColorSend.IsSend = True
				Else
					dest.ColorSend.IsSend = False
				End If
			End With
			'20170814 added end
		End With

		Return dest
	End Function

	''' <summary>
	''' Copies the counter type and count into dest, creating dest when it is Nothing.
	''' </summary>
	Public Shared Function ConvertTypeCounter( _
		ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, _
		ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter _
	) As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
		If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With
		Return dest
	End Function

	''' <summary>
	''' Works like ConvertTypeCounter, but for counters keyed by size code.
	''' </summary>
	Public Shared Function ConvertSizeCounter( _
		ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, _
		ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter _
	) As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
		If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With
		Return dest
	End Function

#End Region

End Class
End Namespace
