' Converts user-authentication track records from the V322 data objects into the V62 data objects.
' CreateCollection builds a new V62 list, while MoveCollection overwrites reusable slots of an
' existing V62 list in place. Both send each item through ConvertItem, which fills the nested
' parts through ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome
' flag is passed from the collection methods down to ConvertTrackSetting, where it decides the
' function-limit values.
Namespace V322toV62.UserAuth
Public Class CTrack

#Region "CreateCollection"
	''' <summary>
	''' Items are appended in source order, and each one is a new object because ConvertItem gets
	''' Nothing as its destination. An empty source gives an empty list, and a Nothing source item
	''' adds a Nothing entry, since ConvertItem returns Nothing for it.
	''' </summary>
	Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection
		Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection
		For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo In sourceList
			destList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
		Next
		CreateCollection = destList
	End Function
#End Region

#Region "MoveCollection"
	''' <summary>
	''' Never adds or removes items. It reuses destination items from intStartIndex onward and
	''' returns how many source items were written into them.
	''' </summary>
	Public Shared Function MoveCollection( _
		sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, _
		ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection, _
		intStartIndex As Integer, _
		IsMonochrome As Boolean) As Integer
		Dim intDestLoopCounter As Integer
		Dim aryTargetIndexForDest() As Integer = Nothing
		Dim intTargetCount As Integer = 0
		Dim intSourceLoopCounter As Integer = 0

		With destList
			' Nothing is written unless the start index lies within the destination list.
			If intStartIndex < .Count Then
				' Collects the indexes of destination items flagged Deleted or Appended. Example:
				' with Count 5, start 2 and flags Deleted, Registered, Appended at indexes 2 to 4,
				' the targets are {2, 4} and intTargetCount is 2.
				For intDestLoopCounter = intStartIndex To .Count - 1
					Select Case destList.Item(intDestLoopCounter).EditFlag
						Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted, _
						DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
							' The array grows by one slot per hit. Preserve keeps the indexes
							' already collected.
							ReDim Preserve aryTargetIndexForDest(intTargetCount)
							aryTargetIndexForDest(intTargetCount) = intDestLoopCounter
							intTargetCount += 1
						Case Else
					End Select
				Next
				If intTargetCount > 0 Then
					' Source items flagged Appended, Deleted or Registered fill the collected
					' slots in order, and other source items are skipped without being counted.
					' Continuing the example with three qualifying source items: the first goes to
					' index 2, the second to index 4, and the third hits the Exit For, so the
					' method returns 2.
					For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo In sourceList
						Select Case sourceItem.EditFlag
							Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, _
							DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted, _
							DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
								If intSourceLoopCounter >= intTargetCount Then Exit For
								' The existing destination object is filled in place and the
								' return value is discarded, so destList changes without any
								' reassignment.
								ConvertItem(sourceItem, destList.Item(aryTargetIndexForDest(intSourceLoopCounter)), IsMonochrome)
								intSourceLoopCounter += 1
							Case Else
						End Select
					Next
				End If
			End If
		End With

		' Zero when the start index is out of range, when no slot qualifies, or when no source
		' item qualifies.
		MoveCollection = intSourceLoopCounter
	End Function
#End Region

#Region "ConvertItem"
	''' <summary>
	''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new object when dest is
	''' Nothing, and returns it.
	''' </summary>
	Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo, dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfo, IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfo
		Dim intLoopCounter As Integer
		If source Is Nothing Then Return Nothing
		If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfo
		With dest
			' Nothing is passed, so TrackSetting is always replaced by a new object rather than
			' updated. source.TrackSetting must not be Nothing, because ConvertTrackSetting reads
			' its members.
			.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
			' When the source has no TrackCounter, whatever TrackCounter dest already holds is
			' left untouched. When it has one, a new counter is built and every counter list is
			' rebuilt from scratch.
			If Not source.TrackCounter Is Nothing Then
				.TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTrackCounter
				With .TrackCounter
					.TrackID = source.TrackCounter.TrackID
					.TrackType = source.TrackCounter.TrackType
					intLoopCounter = 0
					.TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
					For intLoopCounter = 0 To source.TrackCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intLoopCounter), Nothing))
					Next
					.CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
					For intLoopCounter = 0 To source.TrackCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intLoopCounter), Nothing))
					Next
					.PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
					For intLoopCounter = 0 To source.TrackCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intLoopCounter), Nothing))
					Next
					.ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
					For intLoopCounter = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intLoopCounter), Nothing))
					Next
					.TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounterCollection
					For intLoopCounter = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intLoopCounter), Nothing))
					Next
				End With
			End If
			' The V322 edit flag is mapped to its V62 value by the shared CCommon helper rather
			' than copied directly.
			.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V322toV62.Common.CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear
		End With
		Return dest

	End Function
#End Region

#Region "ConvertTrackSetting"
	''' <summary>
	''' The code writes into TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit,
	''' FunctionLimit and the custom patterns on dest without creating them, so they must already
	''' exist on dest. The matching source members must also be non-Nothing.
	''' </summary>
	Public Shared Function ConvertTrackSetting(source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTrackSetting, IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTrackSetting
		If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTrackSetting
		With dest
			.TrackID = source.TrackID
			.TrackType = source.TrackType
			.TrackName = source.TrackName
			.TrackInfo = source.TrackInfo
			.EnableTrackPassword = source.EnableTrackPassword
			.TrackPassword = source.TrackPassword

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
				' On a colour device, copy, scan and print follow the two IsPrint flags. Any
				' colour permission gives "All", black-and-white permission alone gives
				' "BlackOnly", and neither gives "Off". Example: ColorPrint.IsPrint False with
				' BwPrint.IsPrint True gives "BlackOnly" for all three.
				If IsMonochrome = False Then
					If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
						.EnableCopy2 = "All"
						.EnableScan2 = "All"
						.EnablePrint2 = "All"
					ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
						.EnableCopy2 = "BlackOnly"
						.EnableScan2 = "BlackOnly"
						.EnablePrint2 = "BlackOnly"
					ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
						.EnableCopy2 = "All"
						.EnableScan2 = "All"
						.EnablePrint2 = "All"
					Else
						.EnableCopy2 = "Off"
						.EnableScan2 = "Off"
						.EnablePrint2 = "Off"
					End If

					' Fax send and print send follow ColorSend.IsSend alone. There is no "Off"
					' case for them.
					If source.ColorSend.IsSend = True Then
						.EnableFaxSend2 = "All"
						.EnablePrintSend2 = "All"
					Else
						.EnableFaxSend2 = "BlackOnly"
						.EnablePrintSend2 = "BlackOnly"
					End If
				Else
					' On a monochrome device, copy, print and print send are always "All" whatever
					' the print flags say. Only fax send and scan depend on ColorSend.IsSend.
					.EnableCopy2 = "All"
					.EnablePrint2 = "All"
					.EnablePrintSend2 = "All"

					If source.ColorSend.IsSend = True Then
						.EnableFaxSend2 = "All"
						.EnableScan2 = "All"
					Else
						.EnableFaxSend2 = "BlackOnly"
						.EnableScan2 = "BlackOnly"
					End If
				End If
			End With

			' Both custom patterns are always switched off, because V322 has no matching value to
			' copy.
			With .CopyCustomPattern
				.IsEnable = False
			End With
			With .ScanCustomPattern
				.IsEnable = False
			End With
		End With

		Return dest
	End Function
#End Region

#Region "ConvertTypeCounter"
	''' <summary>
	''' Because dest is ByRef, a caller passing a Nothing variable gets that variable set to the new
	''' object. The callers here pass a literal Nothing, so they rely only on the return value.
	''' </summary>
	Public Shared Function ConvertTypeCounter(source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter
		If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter
		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With
		Return dest
	End Function
#End Region

#Region "ConvertSizeCounter"
	''' <summary>
	''' Works the same way as ConvertTypeCounter, copying the size code and count.
	''' </summary>
	Public Shared Function ConvertSizeCounter(source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounter
		If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounter
		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With
		Return dest
	End Function
#End Region

End Class
End Namespace
