' Converts user-authentication track records from the V422 device data objects into the V5211
' ones, with the Src and Dst aliases naming the two sides. ConvertItem copies one record, handing
' the setting to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. CreateCollection builds a new destination list from it, while MoveCollection
' writes converted records over selected entries of an existing list. The IsMonochrome flag passed
' down each path only changes how print and send permissions become the destination's function
' limits.
Imports Src = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DstParam = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports DstCommon = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common

Namespace V422tov5211.UserAuth
	Public Class CTrack

		''' <summary>
		''' dest is taken by value, so a newly created object reaches the caller only through the
		''' return value; a given dest is filled in place, which MoveCollection relies on. A Nothing
		''' source returns Nothing without touching dest.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As Src.CTrackInfo, ByVal dest As Dst.CTrackInfo, ByVal IsMonochrome As Boolean) As Dst.CTrackInfo
			Dim index As Integer
			If (source Is Nothing) Then
				Return Nothing
			End If
			If (dest Is Nothing) Then
				dest = New Dst.CTrackInfo
			End If
			With dest
				' Passing Nothing makes ConvertTrackSetting build a new setting, so any setting
				' dest already held is replaced rather than merged.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
				' When the source has no counter, dest keeps whatever TrackCounter it already had.
				If (source.TrackCounter IsNot Nothing) Then
					.TrackCounter = New DstParam.CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType
						index = 0
						' Each list is created new and filled in source order, so counters already
						' in dest are discarded, and an empty source list gives an empty
						' destination list.
						.TotalCounterList = New DstParam.CTypeCounterCollection
						For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(index), Nothing))
						Next
						.CopyCounterList = New DstParam.CTypeCounterCollection
						For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(index), Nothing))
						Next
						.PrintCounterList = New DstParam.CTypeCounterCollection
						For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(index), Nothing))
						Next
						.ScanFaxCounterList = New DstParam.CTypeCounterCollection
						For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(index), Nothing))
						Next
						.TotalSizeCounterList = New DstParam.CSizeCounterCollection
						For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(index), Nothing))
						Next
					End With
				End If
				' The edit flag is translated between the two enum sets by the shared helper
				' rather than copied as a number.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With
			Return dest
		End Function

		''' <summary>
		''' dest is ByRef, so a caller's Nothing variable also receives the new object.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter, ByRef dest As DstParam.CSizeCounter) As DstParam.CSizeCounter
			If (dest Is Nothing) Then
				dest = New DstParam.CSizeCounter
			End If
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest
		End Function

		Public Shared Function ConvertTrackSetting(ByVal source As SrcParam.CTrackSetting, ByRef dest As DstParam.CTrackSetting, ByVal IsMonochrome As Boolean) As DstParam.CTrackSetting
			If (dest Is Nothing) Then
				dest = New DstParam.CTrackSetting
			End If
			With dest
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword
				.AccountStop = source.AccountStop
				' The nested With blocks fill the sub-objects dest already holds instead of
				' assigning new ones.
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
					If Not IsMonochrome Then
						' Colour printing, with or without black-and-white, gives All;
						' black-and-white alone gives BlackOnly; neither gives Off. For example,
						' ColorPrint False and BwPrint True set copy, scan and print to BlackOnly.
						If (source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint) Then
							.EnableCopy2 = "All"
							.EnableScan2 = "All"
							.EnablePrint2 = "All"
						ElseIf (Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint) Then
							.EnableCopy2 = "BlackOnly"
							.EnableScan2 = "BlackOnly"
							.EnablePrint2 = "BlackOnly"
						ElseIf (source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint) Then
							.EnableCopy2 = "All"
							.EnableScan2 = "All"
							.EnablePrint2 = "All"
						Else
							.EnableCopy2 = "Off"
							.EnableScan2 = "Off"
							.EnablePrint2 = "Off"
						End If
						If source.ColorSend.IsSend Then
							.EnableFaxSend2 = "All"
						Else
							.EnableFaxSend2 = "BlackOnly"
						End If
					Else
						' On a monochrome device the print flags are ignored: copy and print are
						' always All, and scan follows the colour-send flag together with fax.
						.EnableCopy2 = "All"
						.EnablePrint2 = "All"
						If source.ColorSend.IsSend Then
							.EnableFaxSend2 = "All"
							.EnableScan2 = "All"
						Else
							.EnableFaxSend2 = "BlackOnly"
							.EnableScan2 = "BlackOnly"
						End If
					End If
				End With
				' Custom patterns are not read from the source and are always switched off.
				With .CopyCustomPattern
					.IsEnable = False
				End With
				With .ScanCustomPattern
					.IsEnable = False
				End With
			End With
			Return dest
		End Function

		''' <summary>
		''' The counter type and count are copied unchanged, with the same ByRef handling of dest as
		''' ConvertSizeCounter.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter, ByRef dest As DstParam.CTypeCounter) As DstParam.CTypeCounter
			If (dest Is Nothing) Then
				dest = New DstParam.CTypeCounter
			End If
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function

		''' <summary>
		''' Each source item gives one entry in the same order, and a Nothing item adds Nothing
		''' because ConvertItem returns Nothing for it.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As Src.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As Dst.CTrackInfoCollection
			Dim list2 As New Dst.CTrackInfoCollection
			Dim enumerator As IEnumerator = Nothing
			Try
				enumerator = sourceList.GetEnumerator
				Do While enumerator.MoveNext
					Dim current As Src.CTrackInfo = CType(enumerator.Current, Src.CTrackInfo)
					list2.Add(ConvertItem(current, Nothing, IsMonochrome))
				Loop
			Finally
				' The enumerator is disposed only if it implements IDisposable, as For Each would
				' do.
				If TypeOf enumerator Is IDisposable Then
					TryCast(enumerator, IDisposable).Dispose()
				End If
			End Try
			Return list2
		End Function

		''' <summary>
		''' Finds the Add or Update entries from intStartIndex onward and reuses them in order, one
		''' for each source item flagged NoChange, NoCheck or Delete. For example, with reusable
		''' entries at 3 and 5 and source flags NoChange, Add, Delete, the first item goes to 3 and
		''' the third to 5, and 2 is returned. When intStartIndex is past the last index,
		''' nothing is overwritten and 0 is returned.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As Src.CTrackInfoCollection, ByRef destList As Dst.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
			Dim indexes() As Integer = Nothing
			Dim length As Integer = 0
			Dim destPos As Integer = 0
			Dim i As Integer
			Dim enumerator As IEnumerator = Nothing
			Dim list As Dst.CTrackInfoCollection = destList
			If (intStartIndex <= (list.Count - 1)) Then
				i = intStartIndex
				' The first pass collects, in ascending order, the positions from intStartIndex
				' onward whose flag is Appended or Modified. indexes grows by one slot per hit, so
				' indexes(0 to length-1) is always filled.
				Do While (i <= (list.Count - 1))
					Select Case list.Item(i).EditFlag
						Case DstCommon.CEnumDefine.EEditFlag.Appended, DstCommon.CEnumDefine.EEditFlag.Modified
							ReDim Preserve indexes(length)
							indexes(length) = i
							length += 1
					End Select
					i += 1
				Loop
				If (length > 0) Then
					Try
						enumerator = sourceList.GetEnumerator
						' The second pass pairs qualifying source items with those positions in
						' order, skipping other source items without using a slot. For example,
						' slots {2, 4} and source flags Deleted, another flag, Registered,
						' Registered put the first item at 2 and the third at 4, and the fourth is
						' never read.
						Do While (destPos < length) AndAlso enumerator.MoveNext
							Dim current As Src.CTrackInfo = CType(enumerator.Current, Src.CTrackInfo)
							Select Case current.EditFlag
								Case SrcCommon.CEnumDefine.EEditFlag.Registered, SrcCommon.CEnumDefine.EEditFlag.Registered, SrcCommon.CEnumDefine.EEditFlag.Deleted
									' ConvertItem overwrites the existing destination object in
									' place, so its return value is not needed.
									ConvertItem(current, list.Item(indexes(destPos)), IsMonochrome)
									destPos += 1
							End Select
						Loop
					Finally
						If TypeOf enumerator Is IDisposable Then
							TryCast(enumerator, IDisposable).Dispose()
						End If
					End Try
				End If
			End If
			' Clearing the local alias does not affect the caller's destList.
			list = Nothing
			' destPos counts the entries overwritten and never exceeds the number of slots found.
			Return destPos
		End Function

	End Class
End Namespace
