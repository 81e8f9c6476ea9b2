' Converts V54 user-auth track records, each holding a track setting and usage counters, into
' their V612 counterparts. CreateCollection builds a new destination list from every source item.
' MoveCollection instead writes converted source items into existing destination entries that are
' flagged Modified or Appended. ConvertItem drives each conversion, delegating the setting to
' ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. When the
' monochrome flag is set, "BlackOnly" function limits are turned into "All".
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter


Namespace V54toV612.UserAuth
	Public Class CTrack


		''' <summary>
		''' Each source item becomes a new V612 object because ConvertItem is given no destination;
		''' a Nothing item in the source list comes back as Nothing and is added as it is.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV54.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As CTrackInfoCollection
			Dim destList As New CTrackInfoCollection

			For Each sourceItem As DataObjectV54.Device.UserAuth.CTrackInfo In sourceList
				destList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
			Next
			Return destList
		End Function

		''' <summary>
		''' Returns how many source items were converted into destination slots. Entries before
		''' intStartIndex and entries with other edit flags are never written.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV54.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
			Dim i As Integer
			Dim j As Integer
			Dim destIndex() As Integer = Nothing

			j = 0
			Dim intCount As Integer = 0

			' Needs at least one destination entry from intStartIndex on. With Count = 5, a
			' start of 4 proceeds and a start of 5 returns 0.
			If intStartIndex <= destList.Count - 1 Then
				' First pass: record the positions of the destination entries that may receive
				' data. destIndex grows by one element for each match, so j ends as the slot
				' count.
				For i = intStartIndex To destList.Count - 1
					Select Case CType(destList(i), DataObjectV612.Device.UserAuth.CTrackInfo).EditFlag
						Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
							ReDim Preserve destIndex(j)
							destIndex(j) = i
							j += 1
					End Select
				Next

				If j > 0 Then
					' The n-th qualifying source item goes into the n-th recorded slot. A Deleted
					' source item qualifies, though Deleted destinations do not. For example, with
					' slots at indices 2 and 4 and three qualifying source items, the first two
					' fill dest(2) and dest(4), the third is skipped, and 2 is returned.
					For Each sourceItem As DataObjectV54.Device.UserAuth.CTrackInfo In sourceList
						Select Case sourceItem.EditFlag
							Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
								' Stop once every recorded slot has been filled, so destIndex is
								' never read past its end.
								If intCount >= j Then Exit For
								' The return value is ignored because ConvertItem sets properties
								' directly on the destination object it is given.
								ConvertItem(sourceItem, destList(destIndex(intCount)), IsMonochrome)
								intCount += 1
						End Select
					Next
				End If
			End If

			Return intCount
		End Function

		''' <summary>
		''' Returns Nothing for a Nothing source. Otherwise it fills the given destination, or a new
		''' one, and returns it.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV54.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo, ByVal IsMonochrome As Boolean) As CTrackInfo
			Dim i As Integer

			If source Is Nothing Then
				Return Nothing
			End If


			If dest Is Nothing Then
				dest = New CTrackInfo
			End If

			'TrackSetting
			dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

			'TrackCounter
			If source.TrackCounter IsNot Nothing Then
				' A fresh counter object replaces any existing one. If the source has no counter,
				' the destination's current counter is left as it was.
				dest.TrackCounter = New CTrackCounter
				With dest.TrackCounter
					.TrackID = source.TrackCounter.TrackID
					.TrackType = source.TrackCounter.TrackType

					'TotalCounterList
					i = 0
					' Each list is rebuilt from empty, so the destination holds exactly the
					' source's entries in the same order, and none when the source list is empty.
					.TotalCounterList = New CTypeCounterCollection
					While (i <= (source.TrackCounter.TotalCounterList.Count - 1))
						.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
						i += 1
					End While

					'CopyCounterList
					i = 0
					.CopyCounterList = New CTypeCounterCollection
					While (i <= (source.TrackCounter.CopyCounterList.Count - 1))
						.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
						i += 1
					End While

					'PrintCounterList
					i = 0
					.PrintCounterList = New CTypeCounterCollection
					While (i <= (source.TrackCounter.PrintCounterList.Count - 1))
						.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
						i += 1
					End While

					'ScanFaxCounterList
					i = 0
					.ScanFaxCounterList = New CTypeCounterCollection
					While (i <= (source.TrackCounter.ScanFaxCounterList.Count - 1))
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
						i += 1
					End While

					'TotalSizeCounterList
					i = 0
					.TotalSizeCounterList = New CSizeCounterCollection
					While (i <= (source.TrackCounter.TotalSizeCounterList.Count - 1))
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
						i += 1
					End While
				End With
			End If

			'EditFlag
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			'IsExecuteCounterClear
			dest.IsExecuteCounterClear = source.IsExecuteCounterClear

			Return dest
		End Function

		''' <summary>
		''' source must not be Nothing, since its members are read directly. The nested groups such
		''' as TotalPrint are written into objects that dest already holds, so those objects have to
		''' exist.
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV54.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting, ByVal IsMonochrome As Boolean) As CTrackSetting
			If dest Is Nothing Then
				dest = New CTrackSetting
			End If

			With dest
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword
				.AccountStop = source.AccountStop

				'TotalPrint
				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With

				'BwPrint
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With

				'ColorPrint
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With

				'ColorSend
				With .ColorSend
					.IsSend = source.ColorSend.IsSend
				End With

				'BoxNumberLimit
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With

				'FunctionLimit
				With .FunctionLimit
					.IsEnableBox = source.FunctionLimit.IsEnableBox
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
					.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
					.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
					.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
					.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
					.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

					' On a colour device the three values are copied unchanged. On a monochrome
					' device only "BlackOnly" is rewritten to "All", and any other value passes
					' through.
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

					' Scan and fax-send limits are copied the same way whatever the colour mode.
					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With
			End With

			Return dest
		End Function

		''' <summary>
		''' Because dest is ByRef, a Nothing argument is replaced with the new object. The caller's
		''' variable then refers to the same instance that is returned.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
			If dest Is Nothing Then
				dest = New CTypeCounter
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function

		''' <summary>
		''' Works like ConvertTypeCounter but copies a size code in place of a counter type.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
			If dest Is Nothing Then
				dest = New CSizeCounter
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function
	End Class
End Namespace
