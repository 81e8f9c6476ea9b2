' Converts V71 Track records and their counters into V55 form. CreateCollection builds a new list
' by converting every source item, while MoveCollection writes converted source items into chosen
' existing slots of a destination list. Each item goes through ConvertItem, which rebuilds the
' Track setting with ConvertTrackSetting and the counter lists with ConvertTypeCounter and
' ConvertSizeCounter. The app option and IsMonochrome matter only in ConvertTrackSetting, where
' they may lower "All" print-style limits to "BlackOnly".
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth

Namespace V71toV55.UserAuth
    Public Class CTrack

#Region "Method"

		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As CTrackInfoCollection
			' Every source item is converted into a fresh V55 object and appended in order, so the
			' counts match; an empty source yields an empty list, and a Nothing item is added as
			' Nothing.
			Dim dList As New CTrackInfoCollection

			For Each item As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
				dList.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
			Next

			Return dList
		End Function

		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, _
		ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer
			' Slots are destination items from intStartIndex onward whose EditFlag is 2 or 4.
			' Source items whose EditFlag is 0, 1 or 3 are converted into those slots in order
			' until either runs out, and the number filled is returned. For example, destination
			' flags 2, 0, 4 from the start index give two slots; source flags 1, 2, 3, 0 fill the
			' first slot from the first item, skip the second, fill the second slot from the third
			' and then stop, returning 2.
			Dim i As Integer
			Dim intIndex As Integer
			Dim intMap() As Integer = Nothing
			Dim intMapCount As Integer = 0
			Dim intCount As Integer = 0

			With destList
				' When intStartIndex is beyond the last index, no slot is collected and 0 is
				' returned.
				If intStartIndex <= (.Count - 1) Then
					For i = intStartIndex To .Count - 1
						Select Case .Item(i).EditFlag
							Case 2, 4
								' ReDim Preserve grows the slot array by one per match and keeps
								' the earlier indexes.
								ReDim Preserve intMap(intMapCount)
								intMap(intMapCount) = i
								intMapCount = intMapCount + 1

						End Select
					Next

					If intMapCount > 0 Then
						' 追加された項目を追加する
						For Each item As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
							Select Case item.EditFlag
								Case 0, 1, 3
									If intCount >= intMapCount Then Exit For
									' The existing destination object is overwritten in place, so
									' the return value of ConvertItem is not needed here.
									ConvertItem(item, .Item(intMap(intCount)), oAppOption, IsMonochrome)
									intCount = intCount + 1
							End Select
						Next
					End If
				End If
			End With
			Return intCount
		End Function

        ''' <summary>
        ''' 設定項目の項目単位のコンバート
        ''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As CTrackInfo
			' A Nothing source returns Nothing without touching dest. Otherwise the method fills
			' dest, or a new object when dest is Nothing, and returns it; the Track setting is
			' always replaced by a freshly converted one.
			Dim i As Integer

			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New CTrackInfo
			End If

			With dest
				' TrackSetting
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

				' TrackCounter
				If Not source.TrackCounter Is Nothing Then
					' Counters are rebuilt only when the source has them. A Nothing source
					' TrackCounter leaves dest's existing counter untouched; otherwise each of the
					' five lists is replaced by a new one converted item by item.
					.TrackCounter = New Parameter.CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						i = 0
						' TotalCounterList
						.TotalCounterList = New Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
						Next i

						' CopyCounterList
						.CopyCounterList = New Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
						Next i

						' PrintCounterList
						.PrintCounterList = New Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
						Next i

						' ScanFaxCounterList
						.ScanFaxCounterList = New Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
						Next i

						' TotalSizeCounterList
						.TotalSizeCounterList = New Parameter.CSizeCounterCollection
						For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
						Next i

					End With
				End If

				' The flag is mapped by name through GetEditFlag, so a source value without a
				' matching case ends up as the V55 default.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With

			Return dest
		End Function

        ''' <summary>
        ''' 設定項目の項目単位のコンバート
        ''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, _
			ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CTrackSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV55.Device.UserAuth.Parameter.CTrackSetting
			' dest is ByRef, so a Nothing variable passed by the caller receives the new object;
			' all source sub-objects are read without null checks.
			If dest Is Nothing Then
				dest = New Parameter.CTrackSetting
			End If

			With dest
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword
				.AccountStop = source.AccountStop
				' Limit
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

				' Function Limit
				With .FunctionLimit
					.IsEnableBox = source.FunctionLimit.IsEnableBox
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
					.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
					.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
					.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
					.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
					.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

					' "All" values for copy, print and print-send are lowered to "BlackOnly" only
					' when IsMonochrome is True and BulkFunctionConvertTrueIsColor is False; other
					' values, and every value in the other case, are copied. For example "All"
					' under those conditions becomes "BlackOnly", while "Off" stays "Off". Scan
					' and fax-send are never changed.
					If IsMonochrome AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
						If source.FunctionLimit.EnableCopy2 = "All" Then
							.EnableCopy2 = "BlackOnly"
						Else
							.EnableCopy2 = source.FunctionLimit.EnableCopy2
						End If
						If source.FunctionLimit.EnablePrint2 = "All" Then
							.EnablePrint2 = "BlackOnly"
						Else
							.EnablePrint2 = source.FunctionLimit.EnablePrint2
						End If
						If source.FunctionLimit.EnablePrintSend2 = "All" Then
							.EnablePrintSend2 = "BlackOnly"
						Else
							.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
						End If
					Else
						.EnableCopy2 = source.FunctionLimit.EnableCopy2
						.EnablePrint2 = source.FunctionLimit.EnablePrint2
						.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
					End If

					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With
			End With

			Return dest
		End Function

		''' <summary>
		''' 設定項目の項目単位のコンバート
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As Parameter.CTypeCounter) As Parameter.CTypeCounter
			' Creates dest when it is Nothing and copies the counter type and count; the same
			' method serves all four type-counter lists.
			If dest Is Nothing Then
				dest = New Parameter.CTypeCounter
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function

		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As Parameter.CSizeCounter) As Parameter.CSizeCounter
			' Same pattern for size counters: the size code and count are copied into dest or into
			' a new object.
			If dest Is Nothing Then
				dest = New Parameter.CSizeCounter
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
