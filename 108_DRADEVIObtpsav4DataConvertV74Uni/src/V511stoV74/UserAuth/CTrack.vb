' Converts user-auth track records from the V511s data objects into V74 ones. CreateCollection
' builds a new V74 collection, and MoveCollection writes converted items over existing V74
' entries. Both go through ConvertItem, which rebuilds the track setting with ConvertTrackSetting
' and the counter lists with ConvertTypeCounter and ConvertSizeCounter. IsMonochrome is passed
' down unchanged to ConvertTrackSetting, where it decides the function-limit values. All methods
' are shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Namespace V511stoV74.UserAuth
Public Class CTrack

    ''' <summary>
    ''' No destination is passed, so each source item becomes a fresh V74 item, and a Nothing source
    ''' item adds Nothing to the result.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV511s.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As CTrackInfoCollection
        Dim result As New CTrackInfoCollection
        For Each item As DataObjectV511s.Device.UserAuth.CTrackInfo In sourceList
            result.Add(ConvertItem(item, Nothing, IsMonochrome))
        Next
        Return result
    End Function

	''' <summary>
	''' Overwrites, in order, the destination items from intStartIndex on whose flag is Add or
	''' Update with converted source items whose flag is Nothing, Add or Update. Returns how many
	''' were overwritten, and 0 when intStartIndex is past the last destination index, e.g.
	''' start 5 with 5 items.
	''' </summary>
	Public Shared Function MoveCollection(ByVal sourceList As DataObjectV511s.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
        ' inds holds the destination positions that may be overwritten and grows by one slot per
        ' match through ReDim Preserve. count is its length, and index is the next slot to fill,
        ' which also becomes the return value.
        Dim inds() As Integer = Nothing
        Dim count As Integer = 0
        Dim index As Integer = 0

		'未更新インデックスの確定
		Dim dest As CTrackInfoCollection = destList
		If intStartIndex <= dest.Count - 1 Then
			Dim i As Integer
			Dim editFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag
			For i = intStartIndex To dest.Count - 1
				editFlag = dest(i).EditFlag
				' Only entries flagged Appended or Modified are reused. For example, flags
				' Appended, Registered and Modified at positions 2, 3 and 4 with a start of 2 give
				' inds {2, 4} and a count of 2.
				If editFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended OrElse editFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified Then
					ReDim Preserve inds(count)
					inds(count) = i
					count += 1
				End If
			Next

			If count > 0 Then
				' Source items are paired with the collected slots in order, and items with other
				' flags are skipped. With the two slots above and three qualifying source items,
				' the first two go into positions 2 and 4, and the third leaves the loop, so the
				' result is 2.
				For Each item As DataObjectV511s.Device.UserAuth.CTrackInfo In sourceList
					Select Case item.EditFlag
						Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
							If index >= count Then Exit For
							' The return value is ignored because ConvertItem fills the passed
							' destination in place.
							ConvertItem(item, dest(inds(index)), IsMonochrome)
							index += 1
					End Select
				Next
			End If
		End If
		' This clears only the local alias, and destList itself is not reassigned.
		dest = Nothing

		Return index
	End Function

	Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV74.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CTrackInfo
		If source Is Nothing Then
			Return Nothing
		End If

		' When dest is supplied, its fields are overwritten in place, but TrackSetting and
		' TrackCounter are replaced by new objects rather than updated.
		If dest Is Nothing Then
			dest = New DataObjectV74.Device.UserAuth.CTrackInfo
		End If

		With dest
			' Nothing is passed as the destination, so a new setting is always created.
			.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
			' When the source has no counter, the destination keeps the counter it already had,
			' which is Nothing for a new item.
			If Not source.TrackCounter Is Nothing Then
				.TrackCounter = New DataObjectV74.Device.UserAuth.Parameter.CTrackCounter
				With .TrackCounter
					.TrackID = source.TrackCounter.TrackID
					.TrackType = source.TrackCounter.TrackType
					Dim i As Integer = 0
					' Each counter list is recreated empty and then filled in source order, so
					' entries never pile up across repeated conversions.
					.TotalCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
					For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
					Next
					.CopyCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
					For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
					Next
					.PrintCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
					For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
					Next
					.ScanFaxCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
					For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
					Next
					.TotalSizeCounterList = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
					For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
					Next
				End With
			End If
			' The edit flag is translated from the V511s enum to the V74 enum by GetEditFlag.
			.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear
		End With
		Return dest
	End Function

	Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
		' dest is ByRef, so a newly created setting is also handed back through the caller's
		' variable.
		If dest Is Nothing Then
			dest = New DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
		End If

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
			.ColorSend.IsSend = source.ColorSend.IsSend
			'M-SRV-0962 対応 13.03.07 Start
			With .BoxNumberLimit
				.IsLimitOn = source.BoxNumberLimit.IsLimitOn
				.Limit = source.BoxNumberLimit.Limit
				.LimitOn = source.BoxNumberLimit.LimitOn
				.LimitValue = source.BoxNumberLimit.LimitValue
			End With
			'M-SRV-0962 対応 13.03.07 End

			'eRC用にIsPrint/ColorSend.IsSendより拡張項目への設定を実施
			With .FunctionLimit
				' On color models, copy, print-send and print become "All" whenever color printing
				' is allowed, "BlackOnly" when only B/W printing is allowed, and "Off" when
				' neither is allowed. For example, ColorPrint.IsPrint True with BwPrint.IsPrint
				' False gives "All".
				If IsMonochrome = False Then 'カラー機対応
					If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
						.EnableCopy2 = "All"
						.EnablePrintSend2 = "All"
						.EnablePrint2 = "All"
					ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
						.EnableCopy2 = "BlackOnly"
						.EnablePrintSend2 = "BlackOnly"
						.EnablePrint2 = "BlackOnly"
					ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
						.EnableCopy2 = "All"
						.EnablePrintSend2 = "All"
						.EnablePrint2 = "All"
					Else
						.EnableCopy2 = "Off"
						.EnablePrintSend2 = "Off"
						.EnablePrint2 = "Off"
					End If
					' Fax send and scan depend only on ColorSend.IsSend: "All" when it is set and
					' "BlackOnly" otherwise, and the monochrome branch uses the same rule.
					If source.ColorSend.IsSend Then
						.EnableFaxSend2 = "All"
						.EnableScan2 = "All"
					Else
						.EnableFaxSend2 = "BlackOnly"
						.EnableScan2 = "BlackOnly"
					End If
				Else 'MONO機対応
					' On monochrome models, copy and print are always "All" whatever the IsPrint
					' flags say.
					.EnableCopy2 = "All"
					.EnablePrint2 = "All"
					.EnablePrintSend2 = "All"
					If source.ColorSend.IsSend Then
						.EnableFaxSend2 = "All"
						.EnableScan2 = "All"
					Else
						.EnableFaxSend2 = "BlackOnly"
						.EnableScan2 = "BlackOnly"
					End If
				End If
			End With
		End With

		' Both custom patterns are always switched off, and no source values are copied into them.
		dest.CopyCustomPattern.IsEnable = False
		dest.ScanCustomPattern.IsEnable = False

		Return dest
	End Function

	''' <summary>
	''' Copies the counter type and count. Like ConvertSizeCounter, it fills a supplied destination
	''' or creates one, and returns the new object through the ByRef parameter as well.
	''' </summary>
	Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
		If dest Is Nothing Then
			dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
		End If

		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With

		Return dest
	End Function

	''' <summary>
	''' Copies the size code and count using the same create-or-fill rule as ConvertTypeCounter.
	''' </summary>
	Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
		If dest Is Nothing Then
			dest = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
		End If

		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With

		Return dest
	End Function
End Class
End Namespace
