' Converts V74 track records into V52 track records, either by building a new V52 collection or by
' overwriting reusable entries in an existing one. CreateCollection and MoveCollection both go
' through ConvertItem. ConvertItem copies the setting through ConvertTrackSetting and rebuilds
' each counter list through ConvertTypeCounter and ConvertSizeCounter. The monochrome flag and the
' app option are passed down every call, and they are used only to decide whether "All" function
' limits become "BlackOnly".
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV52.Common.CCommon
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter

Namespace V74toV52.UserAuth
	Public Class CTrack
		''' <summary>
		''' Builds a new collection with one entry per source item, in source order. Passing Nothing
		''' makes ConvertItem allocate each destination. An empty source gives an empty collection,
		''' and a Nothing item adds a Nothing entry.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV52.Device.UserAuth.CTrackInfoCollection
			Dim list As New DataObjectV52.Device.UserAuth.CTrackInfoCollection

			For Each item As CTrackInfo In sourceList
				list.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
			Next
			Return list
		End Function

		''' <summary>
		''' Reuses destination entries flagged Deleted or Appended, starting at intStartIndex, and
		''' overwrites them in place with source items flagged Registered, Modified or Appended.
		''' Returns how many entries were overwritten. Example: destination flags at 3..6 are
		''' Registered, Deleted, Appended, Deleted and intStartIndex is 3, so slots 4, 5 and 6 are
		''' collected. With two qualifying source items, slots 4 and 5 are overwritten, slot 6 is
		''' untouched, and the result is 2.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, ByRef destList As DataObjectV52.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer
			Dim aryDeleteIndex() As Integer = Nothing
			Dim index As Integer = 0
			Dim moveCounter As Integer = 0
			Dim i As Integer
			' Nothing is written and 0 is returned when intStartIndex is past the last index.
			If intStartIndex <= (destList.Count - 1) Then
				For i = intStartIndex To destList.Count - 1
					Select Case destList(i).EditFlag
						Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
							' The array grows by one for each reusable slot and stays Nothing when
							' none is found, which is why the later loop checks index > 0.
							ReDim Preserve aryDeleteIndex(index)
							aryDeleteIndex(index) = i
							index = index + 1
					End Select
				Next
				If index > 0 Then
					' Source items with any other edit flag are skipped and do not use up a slot.
					For Each item As CTrackInfo In sourceList
						Select Case item.EditFlag
							Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
								' Stops once every collected slot has been filled, so any further
								' qualifying source items are not moved.
								If moveCounter >= index Then Exit For
								' The return value is ignored because ConvertItem writes into the
								' existing destination object, so the entry keeps its place in
								' destList. Its EditFlag becomes the mapped source flag.
								ConvertItem(item, destList(aryDeleteIndex(moveCounter)), oAppOption, IsMonochrome)
								moveCounter = moveCounter + 1
						End Select
					Next
				End If
			End If

			Return moveCounter
		End Function
		''' <summary>
		''' Fills dest, or a new V52 object when dest is Nothing, and returns it. A Nothing source
		''' returns Nothing and leaves dest untouched.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As DataObjectV52.Device.UserAuth.CTrackInfo,
										  ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV52.Device.UserAuth.CTrackInfo
			If source Is Nothing Then Return Nothing
			If dest Is Nothing Then dest = New DataObjectV52.Device.UserAuth.CTrackInfo
			With dest
				' Nothing is passed, so a new setting object always replaces the old one, even
				' when dest was supplied.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
				' When the source has no counter, the destination keeps whatever TrackCounter it
				' already held, which is Nothing for a newly created object.
				If source.TrackCounter IsNot Nothing Then
					.TrackCounter = New v4.DataObjectV52.Device.UserAuth.Parameter.CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						Dim i As Integer = 0

						' Each list is recreated before filling, so repeated conversions of the
						' same destination never accumulate entries and each count matches the
						' source list.
						.TotalCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
						Next

						.CopyCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
						Next

						.PrintCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
						Next

						.ScanFaxCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
						Next

						.TotalSizeCounterList = New DataObjectV52.Device.UserAuth.Parameter.CSizeCounterCollection
						For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
						Next
					End With


				End If
				' GetEditFlag maps the V74 edit flag onto the V52 enum.
				.EditFlag = GetEditFlag(source.EditFlag)
				' Copied last along with the edit flag, whether or not a counter was present.
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With
			Return dest
		End Function
		''' <summary>
		''' Copies every setting field from source, which must not be Nothing. The nested groups
		''' (TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit, FunctionLimit) are written
		''' into sub-objects that dest already holds. Because dest is ByRef, a newly created object
		''' also reaches the caller's variable.
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As CTrackSetting, ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CTrackSetting,
											  ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV52.Device.UserAuth.Parameter.CTrackSetting
			If dest Is Nothing Then dest = New DataObjectV52.Device.UserAuth.Parameter.CTrackSetting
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

				.ColorSend.IsSend = source.ColorSend.IsSend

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
					' カラーアプリ未対応環境の場合、"All"は"BlackOnly"に変換する
					' （カラーアプリ未対応のMy Settingを"All"に変えて無理やりインポートしてきた場合など、異常データに対するガードも兼ねる）
					If IsMonochrome AndAlso (Not oAppOption.BulkFunctionConvertTrueIsColor) Then
						' Only the exact string "All" is rewritten: "All" becomes "BlackOnly", and
						' any other value, including Nothing, is copied as is.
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
					' Scan and fax send limits are copied unchanged, whether or not the device is
					' monochrome.
					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With
			End With

			Return dest
		End Function

		''' <summary>
		''' Copies the counter type and count into dest, or into a new object when dest is Nothing,
		''' and returns it. Because dest is ByRef, the caller's variable also receives the new
		''' object.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
			If dest Is Nothing Then dest = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function

		''' <summary>
		''' Works like ConvertTypeCounter, but keyed by size code instead of counter type.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
			If dest Is Nothing Then dest = New DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest
		End Function
	End Class
End Namespace
