' Converts user-authentication track data from the V55 data objects into the V52 data objects. It
' can build a fresh collection or overwrite selected entries of an existing one. CreateCollection
' and MoveCollection both pass each track through ConvertItem, which copies the counters itself
' and hands settings to ConvertTrackSetting and counter entries to ConvertTypeCounter and
' ConvertSizeCounter. The monochrome flag and the application option travel unchanged down to
' ConvertTrackSetting, the only place they affect the result. All methods are shared and keep no
' state between calls.
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DestUserAuth = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter
Imports DestParameter = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV52.Common

Namespace V55toV52.UserAuth
	Public Class CTrack

		''' <summary>
		''' Builds a new destination collection with one converted item per source item, in source
		''' order. ConvertItem returns Nothing for a Nothing source item, so such an entry is added
		''' as Nothing rather than skipped.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CTrackInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DestUserAuth.CTrackInfoCollection
			Dim destList As New DestUserAuth.CTrackInfoCollection

			For Each sourceItem As SrcUserAuth.CTrackInfo In sourceList
				destList.Add(CTrack.ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))
			Next

			Return destList
		End Function

		''' <summary>
		''' Reuses destination slots instead of appending. It first collects, from intStartIndex
		''' onward, the indices of entries flagged Appended or Deleted, then fills those slots in
		''' order with source items flagged Registered or Modified, converting in place. It returns
		''' how many slots were overwritten. Example: with five destination entries, start 2 and
		''' flags Modified, Appended, Deleted at indices 2 to 4, slots 3 and 4 are chosen. Source
		''' flags Registered, Modified, Registered then overwrite slots 3 and 4, and the result is
		''' 2.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CTrackInfoCollection, ByRef destList As DestUserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
			Dim i, intUpdate As Integer
			Dim arrInd As Integer() = Nothing

			intUpdate = 0
			Dim j As Integer = 0

			' When intStartIndex is beyond the last index, nothing is overwritten and 0 is
			' returned.
			If (intStartIndex <= destList.Count - 1) Then
				' update count calculate
				For i = intStartIndex To destList.Count - 1
					' The Appended and Deleted cases are empty so that execution leaves the Select
					' and records the index; every other flag skips the entry.
					Select Case destList.Item(i).EditFlag
						Case DestCommon.CEnumDefine.EEditFlag.Appended
						Case DestCommon.CEnumDefine.EEditFlag.Deleted
						Case Else
							Continue For
					End Select
					' The array grows by one per qualifying slot, so arrInd(k) holds the k-th
					' reusable destination index in ascending order.
					ReDim Preserve arrInd(intUpdate)
					arrInd(intUpdate) = i
					intUpdate = intUpdate + 1
				Next
				If intUpdate > 0 Then
					For Each sourceItem As SrcUserAuth.CTrackInfo In sourceList
						Select Case sourceItem.EditFlag
							Case SrcCommon.CEnumDefine.EEditFlag.Registered, SrcCommon.CEnumDefine.EEditFlag.Modified, SrcCommon.CEnumDefine.EEditFlag.Modified
								' Stops once every reusable slot has been filled; the remaining
								' source items are ignored.
								If j >= intUpdate Then Exit For
								' The return value is discarded because ConvertItem writes into
								' the existing destination object when one is passed.
								CTrack.ConvertItem(sourceItem, destList(CInt(arrInd(j))), oAppOption, IsMonochrome)
								j = j + 1
						End Select
					Next
				End If
			End If
			Return j
		End Function

		''' <summary>
		''' Copies one track into dest, or into a new object when dest is Nothing, and returns it. A
		''' Nothing source yields Nothing without touching dest.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CTrackInfo, ByVal dest As DestUserAuth.CTrackInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DestUserAuth.CTrackInfo
			Dim i As Integer
			If source Is Nothing Then Return Nothing
			If dest Is Nothing Then dest = New DestUserAuth.CTrackInfo

			With dest
				' TrackSetting is always replaced by a freshly built object, so any settings
				' already held by an overwritten dest are discarded.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
				' When the source has no counter, the destination's existing TrackCounter is left
				' as it was. Otherwise the counter is rebuilt from scratch, and each of the five
				' lists is converted entry by entry in source order.
				If source.TrackCounter IsNot Nothing Then
					.TrackCounter = New DestParameter.CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType
						i = 0
						.TotalCounterList = New DestParameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
						Next

						.CopyCounterList = New DestParameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
						Next

						.PrintCounterList = New DestParameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
						Next

						.ScanFaxCounterList = New DestParameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
						Next

						.TotalSizeCounterList = New DestParameter.CSizeCounterCollection
						For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
						Next
					End With
				End If

				' The edit flag is mapped between the two versions' enumerations by the shared
				' helper rather than copied directly.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest
		End Function

		''' <summary>
		''' Copies the track settings field by field, writing the nested groups into the objects
		''' that dest already holds. The copy, print and print-send permissions are the only values
		''' that depend on the monochrome flag and the option.
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As SrcParameter.CTrackSetting, ByRef dest As DestParameter.CTrackSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DestParameter.CTrackSetting
			If dest Is Nothing Then dest = New DestParameter.CTrackSetting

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
					.IsEnableBox = source.FunctionLimit.IsEnableBox
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
					.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
					.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
					.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
					.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
					.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
					' For a monochrome device, unless oAppOption.BulkFunctionConvertTrueIsColor is
					' set, a permission of "All" is narrowed to "BlackOnly" and any other value
					' passes through. Example: EnableCopy2 "All" becomes "BlackOnly", while the
					' scan and fax values are copied unchanged below.
					If IsMonochrome = True AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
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
		''' Copies the counter type and count. Because dest is ByRef, a caller that passes a Nothing
		''' variable receives the new instance in that variable as well as in the return value.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As SrcParameter.CTypeCounter, ByRef dest As DestParameter.CTypeCounter) As DestParameter.CTypeCounter
			If dest Is Nothing Then dest = New DestParameter.CTypeCounter

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function

		''' <summary>
		''' Follows the same pattern as ConvertTypeCounter, keyed by size code instead of counter
		''' type.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As SrcParameter.CSizeCounter, ByRef dest As DestParameter.CSizeCounter) As DestParameter.CSizeCounter
			If dest Is Nothing Then dest = New DestParameter.CSizeCounter

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function

	End Class
End Namespace
