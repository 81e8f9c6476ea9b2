' Converts track records from the V401 data objects into their V66 counterparts, field by field.
' CreateCollection builds a new V66 collection by converting each source item into a fresh object.
' MoveCollection instead writes converted items into destination entries that already exist. Both
' go through ConvertItem, which converts the setting with ConvertTrackSetting, rebuilds every
' counter list with ConvertTypeCounter or ConvertSizeCounter, and maps the edit flag through
' CCommon.GetEditFlag. Each helper creates a destination when handed Nothing and otherwise
' overwrites the object passed in.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V401toV66.Common

Namespace V401toV66.UserAuth

	Public Class CTrack
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CTrackInfoCollection) As DataObjectV66.Device.UserAuth.CTrackInfoCollection
			Dim result As New DataObjectV66.Device.UserAuth.CTrackInfoCollection
			For Each item As DataObjectV401.Device.UserAuth.CTrackInfo In sourceList
				' ConvertItem returns Nothing for a Nothing source item, so such an item is passed
				' to Add as Nothing rather than skipped.
				result.Add(CTrack.ConvertItem(item, Nothing))
			Next
			Return result
		End Function

		''' <summary>
		''' Writes converted source items into existing destination entries flagged add or edit,
		''' from intStartIndex onward, and returns how many were written. Returns 0 when
		''' intStartIndex is past the last index or no such entry exists.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV66.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
			Dim i As Integer
			Dim intInsertList() As Integer = Nothing
			Dim intInsertCnt As Integer = 0
			Dim intCnt As Integer = 0

			With destList
				If intStartIndex <= (.Count - 1) Then
					' The first pass records the indexes of destination slots flagged Appended or
					' Modified in ascending order, growing intInsertList by one element per match.
					For i = intStartIndex To .Count - 1
						Select Case destList(i).EditFlag
							Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, _
								 DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
								ReDim Preserve intInsertList(intInsertCnt)
								intInsertList(intInsertCnt) = i
								intInsertCnt += 1
							Case Else
						End Select
					Next i
					If intInsertCnt > 0 Then
						' The second pass fills those slots in order with source items flagged
						' Appended, Modified or Registered. For example, with slots 2 and 5
						' recorded and three qualifying source items, the first goes into slot 2,
						' the second into slot 5, the third is dropped and 2 is returned.
						' Registered counts on the source side only.
						For Each item As DataObjectV401.Device.UserAuth.CTrackInfo In sourceList
							Select Case item.EditFlag
								Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, _
									 DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified, _
									 DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
									' Stops once every recorded slot has been filled, so surplus
									' source items are ignored.
									If intCnt >= intInsertCnt Then Exit For
									' The return value is not needed because ConvertItem writes
									' into the destination object it is given.
									CTrack.ConvertItem(item, .Item(intInsertList(intCnt)))
									intCnt += 1
								Case Else
							End Select
						Next
					End If
				End If
			End With
			Return intCnt
		End Function

		Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV66.Device.UserAuth.CTrackInfo) As DataObjectV66.Device.UserAuth.CTrackInfo
			' A Nothing source yields Nothing without creating or touching a destination.
			If source Is Nothing Then
				Return Nothing
			End If
			If dest Is Nothing Then
				dest = New DataObjectV66.Device.UserAuth.CTrackInfo
			End If
			Dim i As Integer
			With dest
				.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)
				' Without a source counter, dest.TrackCounter is left unchanged, so an existing
				' destination from MoveCollection keeps its old counter.
				If Not (source.TrackCounter Is Nothing) Then
					.TrackCounter = New DataObjectV66.Device.UserAuth.Parameter.CTrackCounter

					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType
						i = 0
						' Each counter list is replaced by a new collection rather than merged,
						' and every entry is converted into a fresh object.
						.TotalCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
						Next i

						.CopyCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
						Next i
						.PrintCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
						Next i
						.ScanFaxCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
						Next i
						.TotalSizeCounterList = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
						For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
						Next i
					End With
				End If
				' The edit flag enums differ between the two versions, so the value is translated
				' rather than assigned.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With
			Return dest
		End Function

		''' <summary>
		''' dest is ByRef, so a caller's Nothing variable receives the created object; ConvertItem
		''' passes Nothing, so TrackSetting is always a new object there.
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting
			If dest Is Nothing Then
				dest = New DataObjectV66.Device.UserAuth.Parameter.CTrackSetting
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
					' The function limits are derived from the two print flags. Colour allowed
					' gives "All" whatever the black-and-white flag is, only black-and-white gives
					' "BlackOnly", and neither gives "Off". For example, ColorPrint.IsPrint True
					' with BwPrint.IsPrint False gives "All".
					If (source.ColorPrint.IsPrint) AndAlso (source.BwPrint.IsPrint) Then
						.EnableCopy2 = "All"
						.EnablePrintSend2 = "All"
						.EnablePrint2 = "All"
					ElseIf source.ColorPrint.IsPrint = False AndAlso (source.BwPrint.IsPrint) Then
						.EnableCopy2 = "BlackOnly"
						.EnablePrintSend2 = "BlackOnly"
						.EnablePrint2 = "BlackOnly"
					ElseIf (source.ColorPrint.IsPrint) AndAlso source.BwPrint.IsPrint = False Then
						.EnableCopy2 = "All"
						.EnablePrintSend2 = "All"
						.EnablePrint2 = "All"
					Else
						.EnableCopy2 = "Off"
						.EnablePrintSend2 = "Off"
						.EnablePrint2 = "Off"
					End If


					' Fax and scan never become "Off". Without colour send they fall back to
					' "BlackOnly".
					If (source.ColorSend.IsSend) Then
						.EnableFaxSend2 = "All"
						.EnableScan2 = "All"
					Else
						.EnableFaxSend2 = "BlackOnly"
						.EnableScan2 = "BlackOnly"
					End If
				End With
				' Custom patterns are always disabled, because no source value is read for them.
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
		''' Copies the counter type and count. Like the other helpers, it fills the passed
		''' destination or creates one when dest is Nothing.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
			If dest Is Nothing Then
				dest = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
			End If
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function

		''' <summary>
		''' Copies the size code and count the same way as ConvertTypeCounter.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
			If dest Is Nothing Then
				dest = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
			End If
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest
		End Function

	End Class

End Namespace
