' Converts user-authentication track records from the V52 data objects to the V66 ones, through
' shared functions that keep no state. CreateCollection builds a new V66 list, while
' MoveCollection overwrites existing V66 entries in place; both pass each record to ConvertItem.
' ConvertItem hands the settings to ConvertTrackSetting and each counter to ConvertTypeCounter or
' ConvertSizeCounter. The IsMonochrome flag is passed all the way down and only changes the
' function-limit strings.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common


Namespace V52toV66.UserAuth
	Public Class CTrack

		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CTrackInfoCollection
			Dim destList As New DataObjectV66.Device.UserAuth.CTrackInfoCollection
			For Each si As DataObjectV52.Device.UserAuth.CTrackInfo In sourceList
				' Passing Nothing as the destination makes ConvertItem create a fresh V66 item for
				' each source entry, so the new list keeps the source order and count.
				destList.Add(ConvertItem(si, Nothing, IsMonochrome))
			Next si

			Return destList
		End Function

		''' <summary>
		''' Returns how many destination items were overwritten; destList must already hold the
		''' entries to update, and intStartIndex selects where the search begins.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV66.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
			Dim i As Integer
			Dim intList() As Integer = Nothing
			Dim intListCount As Integer
			Dim intSourceCounter As Integer

			intListCount = 0
			intSourceCounter = 0
			With destList
				' A start index past the last item skips all work and returns 0.
				If intStartIndex <= .Count - 1 Then
					For i = intStartIndex To .Count - 1
						Select Case .Item(i).EditFlag
							Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
								' The index array grows by one for each Appended or Modified
								' entry; it stays Nothing when none match, which the intListCount
								' check below guards.
								ReDim Preserve intList(intListCount)
								intList(intListCount) = i
								intListCount += 1
						End Select
					Next i

					If intListCount > 0 Then
						For Each si As DataObjectV52.Device.UserAuth.CTrackInfo In sourceList
							Select Case si.EditFlag
								' Only source items flagged Registered are consumed, each paired
								' in order with the next collected destination index. Example:
								' Count 5, start 2, items 2 and 4 Appended, and three Registered
								' sources: the first two overwrite items 2 and 4, the third hits
								' Exit For, and 2 is returned.
								Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
									If intSourceCounter >= intListCount Then Exit For
									' The existing destination object is updated in place, so the
									' returned reference is not needed.
									Call ConvertItem(si, .Item(intList(intSourceCounter)), IsMonochrome)
									intSourceCounter += 1
							End Select
						Next si
					End If
				End If
			End With

			Return intSourceCounter
		End Function

		Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV66.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CTrackInfo
			Dim i As Integer

			' A null source yields Nothing, which CreateCollection would add to its list as is.
			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New DataObjectV66.Device.UserAuth.CTrackInfo
			End If

			With dest
				' Nothing is passed, so the destination always gets a new settings object, and any
				' settings it held before are replaced rather than updated.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

				' When the source has no counter block, the destination keeps whatever
				' TrackCounter it already had, which is none for a newly created item.
				If source.TrackCounter IsNot Nothing Then
					.TrackCounter = New DataObjectV66.Device.UserAuth.Parameter.CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						i = 0
						' Each counter list is rebuilt from empty, so counters from an earlier
						' conversion into the same object are discarded and not merged.
						.TotalCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
						Next i

						.CopyCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
						Next i

						.PrintCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
						Next i

						.ScanFaxCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
						Next i

						.TotalSizeCounterList = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
						For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
						Next i
					End With
				End If
				' The edit flag is translated by Common.CCommon.GetEditFlag rather than copied,
				' because the V52 and V66 enums are separate types.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest
		End Function

		''' <summary>
		''' Writes into the sub-objects that dest already holds, such as TotalPrint and
		''' FunctionLimit, rather than creating them; when dest is Nothing, the new object is also
		''' handed back through the ByRef argument.
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting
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
                    ' On a colour device the three colour-mode limits are copied verbatim. On a
                    ' monochrome device, "BlackOnly" becomes "All" and any other string passes
                    ' through unchanged; for example, EnableCopy2 "BlackOnly" with IsMonochrome
                    ' True is stored as "All".
                    If IsMonochrome = False Then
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
                    ' Scan and fax-send limits are copied whatever the device's colour mode.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With
			End With

			Return dest
		End Function

		''' <summary>
		''' Copies only the counter type and its count; dest is ByRef, so a Nothing argument is
		''' replaced by the new object.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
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
		''' Same pattern as ConvertTypeCounter, keyed by paper size code instead of counter type.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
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
