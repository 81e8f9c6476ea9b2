' Converts V74 track records into V50 track records, either building a new V50 collection from a
' whole V74 list or writing converted V74 items into chosen slots of an existing V50 list. Both
' collection paths call ConvertItem. ConvertItem fills the setting through ConvertTrackSetting,
' rebuilds each counter list with ConvertTypeCounter and ConvertSizeCounter, and maps the edit
' flag through CCommon.GetEditFlag. No state is kept between calls. The app option and monochrome
' flag only change how the copy, print and print-send function limits are written.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV50.Common

Namespace V74toV50.UserAuth
	Public Class CTrack

#Region "Shared Method"

		''' <summary>
		''' V74→V50変換メソッド（全件）
		''' </summary>
		''' <param name="sourceList">変換元リスト</param>
		''' <returns>変換先リスト</returns>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV50.Device.UserAuth.CTrackInfoCollection

			' A fresh V50 list is built each call, so the result has one entry per source item, in
			' source order.
			Dim destList As New DataObjectV50.Device.UserAuth.CTrackInfoCollection

			For Each sourceItem As DataObjectV74.Device.UserAuth.CTrackInfo In sourceList

				' Passing Nothing as the target makes ConvertItem allocate a new V50 item, and a
				' Nothing source item adds Nothing to the list.
				destList.Add(ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))

			Next

			Return destList
		End Function

		''' <summary>
		''' V74→V50変換メソッド（一部マージ)
		''' </summary>
		''' <param name="sourceList">変換元リスト</param>
		''' <param name="destList">マージ先リスト</param>
		''' <param name="intStartIndex">マージ開始インデックス</param>
		''' <param name="oAppOption">AppOption</param>
		''' <returns>マージ件数</returns>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer

			' Holds the indexes of target slots that may be overwritten. It stays Nothing when
			' none are found, which is why the merge below runs only when add is above zero.
			Dim MarginIndexArray() As Integer = Nothing
			Dim add As Integer = 0
			Dim i As Integer = 0
			Dim mergeCount As Integer = 0

			With destList
				' A start index past the last item skips all work, and the method returns 0.
				If intStartIndex <= .Count - 1 Then
					For i = intStartIndex To .Count - 1
						Select Case .Item(i).EditFlag
							' Only slots whose edit flag is Appended are collected as merge
							' targets.
							Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
								' The array grows by one per match. For example, with start 2 and
								' flags Appended, Registered, Appended, Appended at indexes 2 to
								' 5, it ends as {2,4,5} with add = 3.
								ReDim Preserve MarginIndexArray(add)
								MarginIndexArray(add) = i
								add += 1
						End Select
					Next
					If add > 0 Then
						' Source items are consumed in order, and each qualifying one fills the
						' next collected slot.
						For Each sourceItem As DataObjectV74.Device.UserAuth.CTrackInfo In sourceList
							Select Case sourceItem.EditFlag
								' Only Registered, Modified or Deleted source items are merged,
								' and others are skipped without using a slot.
								Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
									' Stops once every collected slot is filled. With 3 slots and
									' 5 qualifying source items, only the first 3 are merged.
									If mergeCount >= add Then Exit For
									' The existing target item is updated in place, so its
									' position and identity in destList are kept and the return
									' value is not needed.
									ConvertItem(sourceItem, .Item(MarginIndexArray(mergeCount)), oAppOption, IsMonochrome)
									mergeCount += 1
							End Select
						Next
					End If
				End If
			End With
			' The count tells the caller how many qualifying source items were placed, so later
			' ones can be handled elsewhere.
			Return mergeCount
		End Function

		''' <summary>
		''' V74→V50変換メソッド（１件）
		''' </summary>
		''' <param name="source">変換元インスタンス</param>
		''' <param name="dest">変換先インスタンス</param>
		''' <returns>変換後インスタンス</returns>
		Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV50.Device.UserAuth.CTrackInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV50.Device.UserAuth.CTrackInfo

			' A Nothing source returns Nothing and leaves any supplied target untouched.
			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New DataObjectV50.Device.UserAuth.CTrackInfo()
			End If

			With dest
				' Nothing is passed, so the setting is always a new object even when the target
				' item is reused. The source setting is read without a null check.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
				' When the source has no counter, the target keeps whatever TrackCounter it
				' already had. For a new item, that is its default.
				If Not source.TrackCounter Is Nothing Then
					.TrackCounter = New DataObjectV50.Device.UserAuth.Parameter.CTrackCounter
					.TrackCounter.TrackID = source.TrackCounter.TrackID
					.TrackCounter.TrackType = source.TrackCounter.TrackType
					' count advances in step with i, so each counter list is copied index by index
					' in source order.
					Dim count As Integer = 0

					' A new collection replaces any previous one, so a reused target never mixes
					' old and new counter entries.
					.TrackCounter.TotalCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
					For i As Integer = 0 To source.TrackCounter.TotalCounterList.Count - 1
						.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(count), Nothing))
						count += 1
					Next

					count = 0
					.TrackCounter.CopyCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
					For i As Integer = 0 To source.TrackCounter.CopyCounterList.Count - 1
						.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(count), Nothing))
						count += 1
					Next

					count = 0
					.TrackCounter.PrintCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
					For i As Integer = 0 To source.TrackCounter.PrintCounterList.Count - 1
						.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(count), Nothing))
						count += 1
					Next

					count = 0
					.TrackCounter.ScanFaxCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
					For i As Integer = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
						.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(count), Nothing))
						count += 1
					Next

					count = 0
					.TrackCounter.TotalSizeCounterList = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection
					For i As Integer = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
						.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(count), Nothing))
						count += 1
					Next
				End If

				' The V74 and V50 edit flag enums are separate types, so the value is mapped
				' rather than assigned.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)

				' The counter-clear request is carried over as is, alongside the edit flag.
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest

		End Function

		''' <summary>
		''' V74→V50変換（TrackSetting）
		''' </summary>
		''' <param name="source">変換元インスタンス</param>
		''' <param name="dest">変換先インスタンス</param>
		''' <returns>変換後インスタンス</returns>
		Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting

			' dest is ByRef, so a caller passing a variable receives the new instance. ConvertItem
			' always passes Nothing, so a new setting is made there.
			If dest Is Nothing Then
				dest = New DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
			End If

			With dest
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword
				.AccountStop = source.AccountStop
				' The nested limit objects on the target are written into, not replaced, so they
				' must already exist on the V50 setting.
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
				' Only the send flag of the colour send settings is copied.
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
					'V2_217
					.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
					.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
					.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
					.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
					'V2_86
					.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
					'V2_193Sp1
					.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
					.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
					' For a monochrome device, unless the option treats bulk function conversion
					' as colour, "All" is narrowed to "BlackOnly". For example, EnableCopy2 "All"
					' becomes "BlackOnly" while any other value passes through.
					If IsMonochrome AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
						If source.FunctionLimit.EnableCopy2 = "All" Then
							.EnableCopy2 = "BlackOnly"    'V60  BlackOnly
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
						.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2     'IM12103 #45 V2_193Sp1
					End If
					' Scan and fax send limits are copied unchanged whatever the colour mode.
					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With
			End With

			Return dest

		End Function


		''' <summary>
		''' V74→V50変換メソッド（CTypeCounter)
		''' </summary>
		''' <param name="source">変換元インスタンス</param>
		''' <param name="dest">変換先インスタンス</param>
		''' <returns>変換後インスタンス</returns>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

			' Callers pass Nothing, so each converted counter is a new object and the source
			' counter is never shared.
			If dest Is Nothing Then
				dest = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest

		End Function

		''' <summary>
		''' V74→V50変換メソッド（CSizeCounter)
		''' </summary>
		''' <param name="source">変換元インスタンス</param>
		''' <param name="dest">変換先インスタンス</param>
		''' <returns>変換後インスタンス</returns>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

			' Works like ConvertTypeCounter but for counters keyed by size code, used only for the
			' total size counter list.
			If dest Is Nothing Then
				dest = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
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
