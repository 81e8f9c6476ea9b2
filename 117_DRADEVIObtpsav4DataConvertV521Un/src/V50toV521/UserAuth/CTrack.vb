' Converts version 5.0 user-authentication track records into version 5.2.1 objects.
' CreateCollection builds a new destination collection, while MoveCollection overwrites chosen
' items already in a destination collection. Both send each record through ConvertItem.
' ConvertItem fills the settings through ConvertTrackSetting and rebuilds the counter lists
' through ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag is passed down
' unchanged and only affects how ConvertTrackSetting copies the colour-mode function limits.
Imports V50UserAuth = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports V521UserAuth = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DeviceCommon = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DestDeviceCommon = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common


Namespace V50toV521.UserAuth
	Public Class CTrack
		''' <summary>
		''' Passes Nothing as the destination, so ConvertItem allocates every item. Items keep their
		''' source order, and an empty sourceList gives an empty collection.
		''' </summary>
		Shared Function CreateCollection(ByVal sourceList As V50UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As V521UserAuth.CTrackInfoCollection
			Dim colTemp As New V521UserAuth.CTrackInfoCollection

			For Each source As V50UserAuth.CTrackInfo In sourceList
				colTemp.Add(ConvertItem(source, Nothing, IsMonochrome))
			Next
			Return colTemp
		End Function

		''' <summary>
		''' Returns how many destination items were overwritten. Example: destList items 1 to 4 are
		''' flagged Appended, Deleted, Modified, Appended, and intStartIndex is 1, so slots {1,3,4}
		''' are collected. Sources flagged Registered, some other flag, Modified, Deleted then have
		''' sources 0, 2 and 3 written into slots 1, 3 and 4, and the function returns 3.
		''' </summary>
		Shared Function MoveCollection(ByVal sourceList As V50UserAuth.CTrackInfoCollection, _
																						ByRef destList As V521UserAuth.CTrackInfoCollection, _
																						ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
			Dim i, cnt As Integer
			' Stays Nothing until the first eligible slot is found. It is only read when cnt is
			' above zero.
			Dim arrIndex() As Integer = Nothing
			Dim index As Integer
			cnt = 0
			index = 0

			With destList
				' Returns 0 and writes nothing when intStartIndex is past the last index of
				' destList.
				If intStartIndex > .Count - 1 Then
					Return index
				End If

				'書き込みOK・NGリスト作成
				For i = intStartIndex To .Count - 1
					' Only destination items flagged Appended or Modified become writable slots;
					' all others are skipped.
					Select Case .Item(i).EditFlag
						Case DestDeviceCommon.CEnumDefine.EEditFlag.Appended,
								 DestDeviceCommon.CEnumDefine.EEditFlag.Modified

						Case Else
							Continue For
					End Select

					' Preserve keeps the slot indexes already collected while the array grows by
					' one.
					ReDim Preserve arrIndex(cnt)
					arrIndex(cnt) = i
					cnt += 1
				Next

				'書き込み
				If cnt > 0 Then
					For Each source As V50UserAuth.CTrackInfo In sourceList
						Select Case source.EditFlag
							Case DeviceCommon.CEnumDefine.EEditFlag.Registered,
									 DeviceCommon.CEnumDefine.EEditFlag.Deleted,
									 DeviceCommon.CEnumDefine.EEditFlag.Modified

								' Source and destination are paired by position: the nth source
								' flagged Original, Delete or Update overwrites the nth collected
								' slot. Once the collected slots are used up, the remaining source
								' items are not written.
								If index >= cnt Then Exit For
								' The existing destination object is filled in place, so the
								' return value is not needed. Its EditFlag is also replaced by the
								' converted source flag.
								ConvertItem(source, .Item(arrIndex(index)), IsMonochrome)
								index += 1

							Case Else

						End Select
					Next
				End If

			End With
			' Never exceeds cnt, and is 0 when no slot was eligible.
			Return index
		End Function

		''' <summary>
		''' Returns Nothing for a Nothing source and leaves dest untouched. Otherwise it fills the
		''' given dest, or a new item when dest is Nothing, and returns it.
		''' </summary>
		Shared Function ConvertItem(ByVal source As V50UserAuth.CTrackInfo, ByVal dest As V521UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As V521UserAuth.CTrackInfo
			Dim i As Integer
			If source Is Nothing Then
				Return Nothing
			End If
			If dest Is Nothing Then
				dest = New V521UserAuth.CTrackInfo
			End If

			With dest
				' Passing Nothing makes ConvertTrackSetting create a fresh settings object, which
				' replaces any TrackSetting that dest already held.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

				' When the source has no counter, an existing dest.TrackCounter is kept as it is.
				If Not (source.TrackCounter Is Nothing) Then
					' A new counter object is built each time, so counters already on dest are
					' discarded rather than merged.
					.TrackCounter = New V521UserAuth.Parameter.CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType
						i = 0
						.TotalCounterList = New V521UserAuth.Parameter.CTypeCounterCollection()
						' Each list is copied item by item in index order. The same pattern
						' repeats for the copy, print, scan/fax and size lists.
						For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
						Next
						.CopyCounterList = New V521UserAuth.Parameter.CTypeCounterCollection()
						For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
						Next
						.PrintCounterList = New V521UserAuth.Parameter.CTypeCounterCollection()
						For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
						Next
						.ScanFaxCounterList = New V521UserAuth.Parameter.CTypeCounterCollection()
						For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
						Next
						.TotalSizeCounterList = New V521UserAuth.Parameter.CSizeCounterCollection()
						For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
						Next
					End With
				End If

				' The edit flag is mapped onto the version 5.2.1 enum by GetEditFlag instead of
				' being assigned directly.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				' The counter-clear request is carried over so the destination keeps the same
				' pending action.
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With
			Return dest
		End Function

		''' <summary>
		''' dest is ByRef, so a newly created object is also written back to the caller's variable.
		''' The grouped members such as TotalPrint and FunctionLimit are written into without being
		''' created here, so dest must already hold them. The source groups are read without null
		''' checks.
		''' </summary>
		Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, _
																					ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting, _
																					ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting
			End If
			With dest
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword
				.AccountStop = source.AccountStop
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
					.IsEnablePrint = source.FunctionLimit.IsEnablePrint
					.IsEnableScan = source.FunctionLimit.IsEnableScan
					.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
					.IsEnableCopy = source.FunctionLimit.IsEnableCopy
					.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
					.IsEnableBox = source.FunctionLimit.IsEnableBox
					.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
					.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
					.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
					.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
					.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
					' On monochrome devices, "BlackOnly" in the copy, print and print-send limits
					' becomes "All", and every other value is copied. Example: EnableCopy2 =
					' "BlackOnly" gives "All" when IsMonochrome is True, and stays "BlackOnly"
					' when it is False.
					If Not IsMonochrome Then
						.EnableCopy2 = source.FunctionLimit.EnableCopy2
						.EnablePrint2 = source.FunctionLimit.EnablePrint2
						.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
					Else
						If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
							.EnableCopy2 = "All"
						Else
							.EnableCopy2 = source.FunctionLimit.EnableCopy2
						End If
						If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
							.EnablePrint2 = "All"
						Else
							.EnablePrint2 = source.FunctionLimit.EnablePrint2
						End If
						If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
							.EnablePrintSend2 = "All"
						Else
							.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
						End If
					End If
					' Scan and fax-send limits are copied unchanged whatever IsMonochrome is.
					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With
				' Only IsEnable is set on the custom patterns. Their other members keep whatever
				' dest already held.
				With .CopyCustomPattern
					'v5.0に項目が存在しない為、項目自身をdisableとする。
					.IsEnable = False
				End With
				With .ScanCustomPattern
					'v5.0に項目が存在しない為、項目自身をdisableとする。
					.IsEnable = False
				End With
			End With
			Return dest
		End Function

		''' <summary>
		''' Copies the counter type and count into dest, creating it when Nothing. Because dest is
		''' ByRef, the new object also reaches the caller's variable.
		''' </summary>
		Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
																				ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
			End If
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function
		''' <summary>
		''' Same as ConvertTypeCounter, but copies the size code and count of a size counter.
		''' </summary>
		Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
																				ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter
			End If
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest
		End Function
	End Class
End Namespace
