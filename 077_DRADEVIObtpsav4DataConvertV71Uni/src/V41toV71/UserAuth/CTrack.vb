' Converts V41 track information records, together with their settings and usage counters, into
' V71 track objects. CreateCollection builds a new collection by converting every item.
' MoveCollection writes converted source items into existing destination items whose edit flag
' marks them as modified or appended, starting at a given index, and returns how many it filled.
' Both go through ConvertItem, which builds the track setting with ConvertTrackSetting and
' rebuilds each counter list with ConvertTypeCounter or ConvertSizeCounter. ConvertTrackSetting
' also derives the V71 function-limit strings from the V41 print and send flags.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports UnityToUnity = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity

Namespace V41toV71.UserAuth
	Public Class CTrack

#Region "CreateCollection"
		''' <summary>
		''' A Nothing item in sourceList makes ConvertItem return Nothing, and that Nothing is still
		''' added, so the result keeps the source count and positions.
		''' </summary>
		Public Shared Function CreateCollection(sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection) As DataObjectV71.Device.UserAuth.CTrackInfoCollection
			Dim ret As New DataObjectV71.Device.UserAuth.CTrackInfoCollection
			For Each sourceItem As DataObjectV41.Device.UserAuth.CTrackInfo In sourceList
				ret.Add(ConvertItem(sourceItem, Nothing))
			Next
			Return ret
		End Function
#End Region

#Region "MoveCollection"
		''' <summary>
		''' Destination items are updated in place, not replaced, and the return value is the number
		''' of source items written. Example: from intStartIndex 3, destination flags Modified,
		''' (other), Appended give target slots 3 and 5. Source flags Registered, (other), Modified
		''' then fill slots 3 and 5, and 2 is returned.
		''' </summary>
		Public Shared Function MoveCollection(sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, intStartIndex As Integer) As Integer

			Dim sourceIndexList() As Integer = Nothing
			Dim sourceIndexListType As Integer = 0
			Dim intSourceIndex As Integer = 0
			' Nothing is moved and 0 is returned when intStartIndex is past the last index.
			If intStartIndex < destList.Count Then
				'コピー先配列の編集フラグを元に、適用可能なインデックス一覧を作成する
				For intIndex As Integer = intStartIndex To destList.Count - 1
					Select Case destList.Item(intIndex).EditFlag
						Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
							' The array grows by one for each matching slot; sourceIndexListType
							' is its current length and ends as the number of slots available.
							ReDim Preserve sourceIndexList(sourceIndexListType)
							sourceIndexList(sourceIndexListType) = intIndex
							sourceIndexListType += 1
						Case Else
							'処理なし
					End Select
				Next

				'インデックス一覧を使用して、コピーを行う
				If sourceIndexListType > 0 Then
					For Each sourceItem As DataObjectV41.Device.UserAuth.CTrackInfo In sourceList
						Select Case sourceItem.EditFlag
							Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
								' The check sits inside the matching case, so the loop stops at
								' the first qualifying source item after every slot is filled, and
								' that item and any later qualifying items are not converted.
								If intSourceIndex >= sourceIndexListType Then Exit For
								ConvertItem(sourceItem, destList.Item(sourceIndexList(intSourceIndex)))
								intSourceIndex += 1
							Case Else
								'処理なし
						End Select
					Next
				End If
			End If

			Return intSourceIndex

		End Function
#End Region

#Region "ConvertItem"
		''' <summary>
		''' When dest is given, it is filled in place and also returned; otherwise a new object is
		''' created and returned.
		''' </summary>
		Public Shared Function ConvertItem(source As DataObjectV41.Device.UserAuth.CTrackInfo, dest As DataObjectV71.Device.UserAuth.CTrackInfo) As DataObjectV71.Device.UserAuth.CTrackInfo

			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New DataObjectV71.Device.UserAuth.CTrackInfo
			End If

			With dest
				' TrackSetting is always replaced by a new object, even when dest already has one,
				' and source.TrackSetting is read without a Nothing check.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
				' When the source has no counter, dest.TrackCounter is left as it was, so a reused
				' dest keeps its earlier counters.
				If Not source.TrackCounter Is Nothing Then
					.TrackCounter = New DataObjectV71.Device.UserAuth.Parameter.CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						Dim intIndex As Integer = 0

						'TotalCounterList
						.TotalCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intIndex), Nothing))
						Next

						'CopyCounterList
						.CopyCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intIndex), Nothing))
						Next

						'PrintCounterList
						.PrintCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intIndex), Nothing))
						Next

						'ScanFaxCounterList
						.ScanFaxCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intIndex), Nothing))
						Next

						'TotalSizeCounterList
						.TotalSizeCounterList = New DataObjectV71.Device.UserAuth.Parameter.CSizeCounterCollection
						For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intIndex), Nothing))
						Next
					End With
				End If
				' The V41 edit flag is mapped to the V71 enum through CCommon and not assigned
				' directly.
				.EditFlag = UnityToUnity.V41toV71.Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest

		End Function
#End Region

#Region "ConvertTrackSetting"
		''' <summary>
		''' The TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit, FunctionLimit and custom
		''' pattern sub-objects are written into and never created here, so they must already exist
		''' on dest.
		''' </summary>
		Public Shared Function ConvertTrackSetting(source As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting

			If dest Is Nothing Then
				dest = New DataObjectV71.Device.UserAuth.Parameter.CTrackSetting
			End If
			With dest
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword
				'TotalPrint()
				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With
				'BwPrint()
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With
				'ColorPrint()
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With
				'ColorSend()
				With .ColorSend
					.IsSend = source.ColorSend.IsSend
				End With
				'BoxNumberLimit()
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With

				'FunctionLimit()
				With .FunctionLimit
					' The three print-related limits depend only on the two print flags. Color
					' allowed gives All whether or not black-and-white is allowed, black-and-white
					' alone gives BlackOnly, and neither gives Off. Example: ColorPrint.IsPrint
					' False with BwPrint.IsPrint True sets all three to BlackOnly.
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
					' Fax send and scan never become Off here: color send permission gives All,
					' and its absence gives BlackOnly.
					If source.ColorSend.IsSend Then
						.EnableFaxSend2 = "All"
						.EnableScan2 = "All"
					Else
						.EnableFaxSend2 = "BlackOnly"
						.EnableScan2 = "BlackOnly"
					End If
				End With
				'CopyCustomPattern()
				With .CopyCustomPattern
					' Both custom patterns are disabled regardless of the source, which supplies
					' no value for them.
					.IsEnable = False
				End With
				'ScanCustomPattern()
				With .ScanCustomPattern
					.IsEnable = False
				End With
			End With
			Return dest

		End Function
#End Region

#Region "ConvertTypeCounter"
		''' <summary>
		''' Because dest is ByRef, a caller that passes a Nothing variable gets the new object in
		''' that variable as well as in the return value; source is read without a Nothing check.
		''' </summary>
		Public Shared Function ConvertTypeCounter(source As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter

			If dest Is Nothing Then
				dest = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
			End If
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest

		End Function
#End Region

#Region "ConvertSizeCounter"
		''' <summary>
		''' Works like ConvertTypeCounter but copies the size code in place of the counter type.
		''' </summary>
		Public Shared Function ConvertSizeCounter(source As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter

			If dest Is Nothing Then
				dest = New DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
			End If
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest

		End Function
#End Region

	End Class
End Namespace
