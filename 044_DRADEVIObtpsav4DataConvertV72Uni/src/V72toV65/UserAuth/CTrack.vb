' Converts user-authentication track records from the V72 data objects into the V65 data objects.
' It can build a new V65 collection or overwrite chosen entries of an existing one.
' CreateCollection and MoveCollection both pass each source item to ConvertItem. ConvertItem hands
' the settings to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. The monochrome flag and the app option are used only in ConvertTrackSetting,
' where they can narrow the copy, print and print-send permissions. All members are Shared and
' keep no state between calls.
Namespace V72toV65.UserAuth
''' <summary>変換を行うクラスを表します</summary>
Public Class CTrack

#Region "Create"
	''' <summary>
	''' Converts every source item, in order, into a new V65 object. A Nothing item in the source
	''' adds Nothing, because ConvertItem returns Nothing for it.
	''' </summary>
	Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection
		Dim returnObject As New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection
		For Each sourceObject As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
			returnObject.Add(ConvertItem(sourceObject, Nothing, oAppOption, IsMonochrome))
		Next
		Return returnObject
	End Function

#End Region

#Region "Move"
	''' <summary>
	''' Overwrites existing destination items, from intStartIndex on, that are flagged Modified or
	''' Deleted. They are paired in order with source items flagged Registered, Deleted or Added,
	''' and the return value is the number of items written. Example: with dest slots 3 and 4
	''' qualifying and three qualifying source items, the first two go into slots 3 and 4, the third
	''' is ignored, and 2 is returned.
	''' </summary>
	Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
									 ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection, _
									 ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer
		Dim arrIndex() As Integer = Nothing
		Dim intCount As Integer = 0
		Dim iNowCount As Integer = 0
		' An empty destination, or a start index past its last element, writes nothing and returns
		' 0.
		If intStartIndex <= destList.Count - 1 Then
			For i As Integer = intStartIndex To destList.Count - 1
				Select Case destList(i).EditFlag
					Case CType(DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag), _
																	CType(DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted, DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag)
						' The array grows by one per match and stays Nothing when nothing matches,
						' which is why intCount is checked before it is read.
						ReDim Preserve arrIndex(intCount)
						arrIndex(intCount) = i
						intCount += 1
				End Select
			Next
			If intCount > 0 Then
				For Each sourceObject As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
					Select Case sourceObject.EditFlag
						Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, _
							DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted, _
							DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Added
							' Stops once every collected slot is filled. Source items with other
							' flags are skipped without using up a slot.
							If iNowCount >= intCount Then Exit For
							' The existing destination object is filled in place, so the returned
							' reference is not needed here. Its TrackSetting is always replaced.
							' Its TrackCounter is replaced only when the source has one.
							ConvertItem(sourceObject, destList(arrIndex(iNowCount)), oAppOption, IsMonochrome)
							iNowCount += 1
					End Select
				Next
			End If
		End If
		Return iNowCount
	End Function

#End Region

#Region "ConvertItem"

	''' <summary>
	''' Returns Nothing for a Nothing source; otherwise it fills dest, or a new object when dest is
	''' Nothing, and returns it.
	''' </summary>
	Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo, _
									   ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo, _
									   ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) _
									   As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo

		If source Is Nothing Then Return Nothing
		If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo

		With dest
			' Passing Nothing makes ConvertTrackSetting build a fresh settings object.
			' source.TrackSetting is read without a check, so it must be set.
			.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
			' Without a source counter, the destination keeps whatever TrackCounter it already
			' had.
			If source.TrackCounter IsNot Nothing Then
				.TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackCounter
				With .TrackCounter
					.TrackID = source.TrackCounter.TrackID
					.TrackType = source.TrackCounter.TrackType

					Dim ci As Integer = 0
					' Each counter list is rebuilt from scratch, so no old entries survive and
					' counts match the source. The source lists are read without checks and must
					' not be Nothing.
					.TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
					For ci = 0 To source.TrackCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(ci), Nothing))
					Next

					.CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
					For ci = 0 To source.TrackCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(ci), Nothing))
					Next

					.PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
					For ci = 0 To source.TrackCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(ci), Nothing))
					Next

					.ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
					For ci = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(ci), Nothing))
					Next

					.TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounterCollection
					For ci = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(ci), Nothing))
					Next

				End With
			End If

			' The edit flag goes through GetEditFlag because the V72 and V65 flags are separate
			' enum types.
			.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV65.Common.CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear


		End With

		Return dest

	End Function

#End Region

#Region "Track"

	''' <summary>
	''' Copies the settings field by field. Nested groups such as TotalPrint are written into
	''' sub-objects already present on dest, so a newly created CTrackSetting must provide them.
	''' Because dest is ByRef, a Nothing variable passed in receives the new object.
	''' </summary>
	Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, _
											   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting, _
											   ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) _
											   As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting

		If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting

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
			' Only the send switch is taken from ColorSend.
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
				.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
				.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
				' Permissions are narrowed only on a monochrome device when
				' BulkFunctionConvertTrueIsColor is False. Example: EnableCopy2 "All" becomes
				' "BlackOnly", while any other value is copied unchanged.
				If IsMonochrome = True AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
					'[Copy]


					If source.FunctionLimit.EnableCopy2 = "All" Then
						.EnableCopy2 = "BlackOnly"
					Else
						.EnableCopy2 = source.FunctionLimit.EnableCopy2
					End If

					'[Print]
					If source.FunctionLimit.EnablePrint2 = "All" Then
						.EnablePrint2 = "BlackOnly"
					Else
						.EnablePrint2 = source.FunctionLimit.EnablePrint2
					End If

					'[PrintSend]
					If source.FunctionLimit.EnablePrintSend2 = "All" Then
						.EnablePrintSend2 = "BlackOnly"
					Else
						.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
					End If


				Else
					' On a colour device, or when the option is True, the three permissions are
					' copied as they are.
					.EnableCopy2 = source.FunctionLimit.EnableCopy2
					.EnablePrint2 = source.FunctionLimit.EnablePrint2
					.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
				End If
				' Scan and fax-send permissions are never narrowed.
				.EnableScan2 = source.FunctionLimit.EnableScan2
				.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
			End With
		End With

		Return dest
	End Function

	''' <summary>
	''' Copies counter type and count. Because dest is ByRef, a Nothing variable receives the new
	''' object.
	''' </summary>
	Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, _
										  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter) _
										  As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
		If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With

		Return dest
	End Function

	''' <summary>
	''' Copies size code and count, creating the destination when it is Nothing.
	''' </summary>
	Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, _
										  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter) _
										  As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
		If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With

		Return dest
	End Function


#End Region
End Class
End Namespace
