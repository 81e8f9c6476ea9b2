' Converts user-auth track records from the V611 data objects into V612 ones, copying settings,
' counters, the edit flag and the counter-clear flag field by field. CreateCollection builds a new
' V612 list by converting every source entry. MoveCollection instead overwrites existing
' destination entries, from a start index, whose flag is Appended or Modified. Both go through
' ConvertItem, which hands the nested parts to ConvertTrackSetting, ConvertTypeCounter and
' ConvertSizeCounter. IsMonochrome passes unchanged down to ConvertTrackSetting, the only place it
' changes the result.
Namespace V611toV612.UserAuth
	Public Class CTrack
		''' <summary>
		''' The result keeps source order with one item per source entry, so a Nothing source entry
		''' becomes a Nothing item, and an empty source gives an empty collection; passing Nothing
		''' as dest makes ConvertItem allocate each item.
		''' </summary>
		Public Shared Function CreateCollection(sourceList As DataObjectV611.Device.UserAuth.CTrackInfoCollection, IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfoCollection
			' コレクションunit
			Dim destList As New DataObjectV612.Device.UserAuth.CTrackInfoCollection

			Dim sourceUnit As DataObjectV611.Device.UserAuth.CTrackInfo
			For Each sourceUnit In sourceList
				destList.Add(ConvertItem(sourceUnit, Nothing, IsMonochrome))
			Next

			Return destList
		End Function
		''' <summary>
		''' Returns how many destination entries were overwritten; destList itself is never
		''' replaced, only its items. Example: destination flags [Registered, Appended, Modified,
		''' Appended] with intStartIndex 1 collect slots [1, 2, 3], and a source holding two
		''' Registered or Deleted entries fills slots 1 and 2 and returns 2.
		''' </summary>
		Public Shared Function MoveCollection(sourceList As DataObjectV611.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV612.Device.UserAuth.CTrackInfoCollection, intStartIndex As Integer, IsMonochrome As Boolean) As Integer
			Dim i As Integer
			Dim after_idx As Integer = 0
			Dim arrEditUnit() As Integer = Nothing
			Dim after_edited_idx As Integer = 0
			Dim sourceUnit As DataObjectV611.Device.UserAuth.CTrackInfo
			Dim s As DataObjectV612.Device.UserAuth.CTrackInfoCollection = destList
			' A start index past the end, including any index on an empty list where Count - 1 is
			' -1, skips all work and returns 0.
			If intStartIndex <= s.Count - 1 Then
				For i = intStartIndex To s.Count - 1
					Select Case s(i).EditFlag
						Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, _
							DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
						Case Else
							Continue For
					End Select
					' The array grows by one slot per match, so after_idx is always both its
					' length and the number of editable slots found.
					ReDim Preserve arrEditUnit(after_idx)
					arrEditUnit(after_idx) = i
					after_idx = after_idx + 1
				Next

				' With no editable slot the source list is not read at all.
				If (after_idx > 0) Then
					For Each sourceUnit In sourceList
						Select Case sourceUnit.EditFlag
							Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered, _
								DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted, _
								DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
								' Each matching source entry overwrites the next collected
								' destination entry in place, pairing them in list order.
								' NOACTION, DELETE or READONLY source entries beyond after_idx
								' are not moved.
								If after_edited_idx >= after_idx Then Exit For
								' The return value is ignored because ConvertItem fills the
								' existing destination object in place.
								ConvertItem(sourceUnit, s(arrEditUnit(after_edited_idx)), IsMonochrome)
								after_edited_idx = after_edited_idx + 1
						End Select
					Next
				End If
			End If
			s = Nothing

			Return after_edited_idx
		End Function

		''' <summary>
		''' Returns Nothing for a Nothing source; otherwise fills dest, creating it when Nothing,
		''' and returns it. Since dest is ByVal, a newly created object reaches the caller only
		''' through the return value. When the source has no TrackCounter, dest keeps whatever
		''' TrackCounter it already had.
		''' </summary>
		Public Shared Function ConvertItem(source As DataObjectV611.Device.UserAuth.CTrackInfo, dest As DataObjectV612.Device.UserAuth.CTrackInfo, IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfo
			If source Is Nothing Then
				Return Nothing
			End If
			If dest Is Nothing Then
				dest = New DataObjectV612.Device.UserAuth.CTrackInfo
			End If

			Dim i As Integer

			With dest
				' TrackSetting is always replaced by a newly built object rather than updated in
				' place, because Nothing is passed as its destination.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

				If Not source.TrackCounter Is Nothing Then
					.TrackCounter = New DataObjectV612.Device.UserAuth.Parameter.CTrackCounter

					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						i = 0
						' Each counter list is rebuilt from scratch, so converting into an
						' existing dest drops its earlier counters instead of merging them. The
						' source lists are read without a Nothing check.
						.TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
						Next

						.CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
						Next

						.PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
						Next

						.ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
						Next

						.TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
						For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
						Next

					End With
				End If

				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With

			Return dest
		End Function

		''' <summary>
		''' The source is read without a Nothing check. Because dest is ByRef, an object created
		''' here is also written back to the caller's variable.
		''' </summary>
		Public Shared Function ConvertTrackSetting(source As DataObjectV611.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting, IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
			If dest Is Nothing Then
				dest = New DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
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
					.IsEnableBox = source.FunctionLimit.IsEnableBox
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
					.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
					.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
					.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
					.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
					.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
					.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
					.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
					' In colour mode the three values are copied unchanged. In monochrome mode
					' only the exact value "BlackOnly" is rewritten to "All", and any other value
					' passes through; for example, EnablePrint2 "BlackOnly" becomes "All".
					If (IsMonochrome = False) Then
						.EnableCopy2 = source.FunctionLimit.EnableCopy2
						.EnablePrint2 = source.FunctionLimit.EnablePrint2
						.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
					Else
						' 1blackは、Allへ変換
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
					' Scan and fax-send limits are copied as they are, whatever IsMonochrome says.
					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With
			End With

			Return dest
		End Function

		''' <summary>
		''' Copies counter type and count; source must not be Nothing, and a dest created here is
		''' written back through the ByRef parameter.
		''' </summary>
		Public Shared Function ConvertTypeCounter(source As DataObjectV611.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
			If dest Is Nothing Then
				dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
			End If
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function
		''' <summary>
		''' Same pattern as ConvertTypeCounter, copying the size code and its count.
		''' </summary>
		Public Shared Function ConvertSizeCounter(source As DataObjectV611.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
			If dest Is Nothing Then
				dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
			End If
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function

	End Class

End Namespace
