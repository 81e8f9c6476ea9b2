' Converts user-authentication track records from the V613 data objects into their V74
' counterparts. CreateCollection builds a new collection by passing each source item through
' ConvertItem with no destination, while MoveCollection overwrites chosen destination entries in
' place. ConvertItem hands the setting part to ConvertTrackSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter, each of which creates a fresh destination object when
' none is given. The IsMonochrome flag is passed from the collection methods down to
' ConvertTrackSetting, where it decides how colour-related function limits are mapped.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V613toV74.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Namespace V613toV74.UserAuth
	Public Class CTrack

		''' <summary>
		''' The result keeps the source order and count. ConvertItem returns Nothing for a Nothing
		''' source item, so such an entry is added as Nothing.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As CTrackInfoCollection
			Dim colList As CTrackInfoCollection = New CTrackInfoCollection
			For Each source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfo In sourceList
				colList.Add(ConvertItem(source, Nothing, IsMonochrome))
			Next
			Return colList
		End Function

		''' <summary>
		''' Reuses destination slots flagged Modified or Deleted at or after intStartIndex, filling
		''' them with source items flagged NotRegistered, Appended or Registered, and returns how
		''' many were written. Example: destination flags Registered, Modified, Deleted, Modified at
		''' indices 0 to 3 with intStartIndex 2 give slots 2 and 3; with three qualifying sources,
		''' the first two go into slots 2 and 3 and 2 is returned.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
			Dim arrDestIndex() As Integer = Nothing
			Dim arrCount As Integer = 0
			Dim intCount As Integer = 0
			With destList
				' Nothing is written and 0 is returned when intStartIndex is past the last index.
				If intStartIndex <= ((.Count) - 1) Then
					' Entries before intStartIndex are never inspected or changed.
					For i As Integer = intStartIndex To ((.Count) - 1)
						Select Case .Item(i).EditFlag
							Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Deleted
								' The index array grows by one per matching slot, and Preserve
								' keeps the indices already collected.
								ReDim Preserve arrDestIndex(arrCount)
								arrDestIndex(arrCount) = i
								arrCount += 1
						End Select
					Next
					' Each qualifying source item takes the next collected slot
					' in order. Qualifying items beyond the last slot are not
					' converted.
					If arrCount > 0 Then
						For Each source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfo In sourceList
							Select Case source.EditFlag
								Case CEnumDefine.EEditFlag.NotRegistered, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Registered
									' Stops the source walk once every collected slot has been
									' filled.
									If intCount >= arrCount Then Exit For
									' The existing destination object is updated in place, and its
									' EditFlag is replaced by the mapped flag of the source item.
									ConvertItem(source, .Item(arrDestIndex(intCount)), IsMonochrome)
									intCount += 1
							End Select
						Next
					End If
				End If
			End With
			Return intCount
		End Function

		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo, ByVal IsMonochrome As Boolean) As CTrackInfo

			' A Nothing source yields Nothing even when dest was supplied, and that dest is left
			' unchanged.
			If source Is Nothing Then
				Return Nothing
			End If
			If dest Is Nothing Then
				dest = New CTrackInfo
			End If

			With dest
				' Nothing is passed as the destination, so a new CTrackSetting always replaces any
				' setting already on dest.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)		'Trackê›íË
				' When the source has no counter and an existing dest is being reused, that dest
				' keeps its previous TrackCounter.
				If source.TrackCounter IsNot Nothing Then
					.TrackCounter = New CTrackCounter									'í òIÉJÉEÉìÉ^
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType
						Dim intIndex As Integer = 0
						' Each counter list is rebuilt from scratch, so it holds exactly the
						' source entries in the same order, with none of the old values.
						.TotalCounterList = New CTypeCounterCollection
						For intIndex = 0 To ((source.TrackCounter.TotalCounterList.Count) - 1)
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intIndex), Nothing))
						Next
						.CopyCounterList = New CTypeCounterCollection
						For intIndex = 0 To ((source.TrackCounter.CopyCounterList.Count) - 1)
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intIndex), Nothing))
						Next
						.PrintCounterList = New CTypeCounterCollection
						For intIndex = 0 To ((source.TrackCounter.PrintCounterList.Count) - 1)
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intIndex), Nothing))
						Next
						.ScanFaxCounterList = New CTypeCounterCollection
						For intIndex = 0 To ((source.TrackCounter.ScanFaxCounterList.Count) - 1)
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intIndex), Nothing))
						Next
						.TotalSizeCounterList = New CSizeCounterCollection
						For intIndex = 0 To ((source.TrackCounter.TotalSizeCounterList.Count) - 1)
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intIndex), Nothing))
						Next
					End With
				End If
				' The flag is mapped through CCommon.GetEditFlag rather than copied directly.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)										'EditFlag
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest

		End Function

		''' <summary>
		''' Because dest is ByRef, a newly created setting is also handed back through the argument.
		''' The source and its nested parts are read without Nothing checks, so they must be
		''' present.
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting, ByVal IsMonochrome As Boolean) As CTrackSetting

			If dest Is Nothing Then
				dest = New CTrackSetting
			End If

			With dest
				.TrackID = source.TrackID												'í òID
				.TrackType = source.TrackType											'í òî^ÉC
				.TrackName = source.TrackName											'í òñº
				.TrackInfo = source.TrackInfo											'í òèÓïÒ
				.EnableTrackPassword = source.EnableTrackPassword						'PW
				.TrackPassword = source.TrackPassword									'PW
				.AccountStop = source.AccountStop										'AccountStop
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
				' Only IsSend is carried over for colour sending.
				.ColorSend.IsSend = source.ColorSend.IsSend
				'í ílÉ{ÉbÉNÉXÉiÉìÉo
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With
				'Function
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
					' On a monochrome target, a "BlackOnly" value for copy, print or print-send
					' becomes "All", and any other value is copied unchanged. On a colour target,
					' all three are copied as they are. Example: EnablePrint2 "BlackOnly" with
					' IsMonochrome True gives "All".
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
					' Scan and fax-send limits are copied whatever the value of IsMonochrome.
					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With
			End With
			Return dest

		End Function

		''' <summary>
		''' Copies the counter type and count, creating the destination when it is Nothing; ByRef
		''' also returns the new object to the caller.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter

			If dest Is Nothing Then
				dest = New CTypeCounter
			End If

			With dest
				.CounterType = source.CounterType									'ÉJÉEÉìÉ^î•ó
				.Count = source.Count												'âÒêî
			End With
			Return dest

		End Function
		''' <summary>
		''' Follows the same pattern as ConvertTypeCounter, but for counters keyed by SizeCode; the
		''' source must not be Nothing.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter

			If dest Is Nothing Then
				dest = New CSizeCounter
			End If

			With dest
				.SizeCode = source.SizeCode									'ÉJÉEÉìÉ^î•ó
				.Count = source.Count												'âÒêî
			End With
			Return dest

		End Function
	End Class
End Namespace
