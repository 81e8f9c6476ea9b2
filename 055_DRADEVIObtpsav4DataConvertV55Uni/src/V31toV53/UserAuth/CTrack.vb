' Converts version 3.1 track-information lists into version 5.3 track collections.
' CreateCollection builds a fresh list, while MoveCollection writes converted items into free
' slots of an existing list. Both rely on ConvertItem, which uses the ConvertTrackSetting,
' ConvertTypeCounter and ConvertSizeCounter converters of this class.
Imports V31UserAuth = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports V31Common = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V31toV53.UserAuth
Partial Public Class CTrack

#Region " From V3 to V4 set by default "

	Public Shared Function CreateCollection(ByVal sourceList As V31UserAuth.CTrackInfoCollection) As CTrackInfoCollection
		Dim destList As New CTrackInfoCollection

		' Every source item becomes a new destination item, and the source order is kept.
		For Each info As V31UserAuth.CTrackInfo In sourceList
			destList.Add(ConvertItem(info, Nothing))
		Next

		Return destList
	End Function

	''' <summary>
	''' Returns how many free destination slots were filled. Source items beyond the number of free
	''' slots are not copied.
	''' </summary>
	Public Shared Function MoveCollection(ByVal sourceList As V31UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
		Dim i As Integer
		Dim intCntTmpArray As Integer
		Dim indexTmp() As Integer = Nothing
		intCntTmpArray = 0

		Dim intTrackDestIndex As Integer = 0


		With destList
			' When intStartIndex is past the last index, no slot is reused and 0 is
			' returned.
			If intStartIndex < .Count Then
				' Only Deleted or NotRegistered entries count as free, and their indexes are
				' collected in order. For example, with Count 5, a start of 1 and free slots at 2
				' and 4, indexTmp becomes {2, 4}.
				For i = intStartIndex To .Count - 1
					Select Case .Item(i).EditFlag
						Case CEnumDefine.EEditFlag.Registered
						Case CEnumDefine.EEditFlag.Appended
						Case CEnumDefine.EEditFlag.Modified
						Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.NotRegistered
							ReDim Preserve indexTmp(intCntTmpArray)
							indexTmp(intCntTmpArray) = i
							intCntTmpArray += 1
					End Select
				Next

				If intCntTmpArray > 0 Then
					' Registered, Appended and Modified source items fill the free slots in order,
					' and Deleted ones are skipped. With three live items and slots {2, 4}, the
					' first two overwrite slots 2 and 4, the third is dropped, and 2 is returned.
					For Each Info As V31UserAuth.CTrackInfo In sourceList
						Select Case Info.EditFlag
							Case V31Common.CEnumDefine.EEditFlag.Registered, V31Common.CEnumDefine.EEditFlag.Appended, V31Common.CEnumDefine.EEditFlag.Modified
								If intTrackDestIndex >= intCntTmpArray Then Exit For
								' The existing destination object is updated in place, so the list
								' keeps the same entry object.
								ConvertItem(Info, .Item(indexTmp(intTrackDestIndex)))
								intTrackDestIndex = intTrackDestIndex + 1
							Case V31Common.CEnumDefine.EEditFlag.Deleted
						End Select
					Next
				End If
			End If
		End With

		Return intTrackDestIndex
	End Function

	''' <summary>
	''' Returns Nothing for a Nothing source. When dest is reused, TrackSetting is always replaced,
	''' but TrackCounter is rebuilt only when the source has one, so an old counter on dest is
	''' otherwise kept.
	''' </summary>
	Public Shared Function ConvertItem(ByVal source As V31UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo

		If source Is Nothing Then Return Nothing
		If dest Is Nothing Then dest = New CTrackInfo
		Dim i As Integer
		With dest

			.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
			If Not source.TrackCounter Is Nothing Then
				.TrackCounter = New CTrackCounter
				With .TrackCounter
					.TrackID = source.TrackCounter.TrackID
					.TrackType = source.TrackCounter.TrackType

					i = 0
					' Each of the five counter lists is copied element by element, in source
					' order, into a fresh collection.
					.TotalCounterList = New CTypeCounterCollection

					For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
					Next


					.CopyCounterList = New CTypeCounterCollection
					For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
					Next

					.PrintCounterList = New CTypeCounterCollection
					For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
					Next

					.ScanFaxCounterList = New CTypeCounterCollection
					For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
					Next

					.TotalSizeCounterList = New CSizeCounterCollection
					For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
					Next

				End With
			End If
			' The edit flag goes through CCommon.GetEditFlag rather than a direct copy, since the
			' two versions use separate CEnumDefine enum types.
			.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear
		End With

		Return dest
	End Function

#End Region

End Class
End Namespace
