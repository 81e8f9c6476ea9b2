Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V41toV74.Common

Namespace V41toV74.UserAuth
''' <summary>
''' Converts V41 user-tracking records into V74 ones. V74 function-limit settings that V41 lacks are
''' derived from the V41 print and send flags.
''' </summary>
Public Class CTrack

#Region "Unity -> Unity"

	''' --------------------------------------------------------------------------------
	''' <summary>
	'''     Create a V74 collection from a V41 collection.</summary>
	''' <param name="sourceList">
	'''     The collection of V41 object.</param>
	''' <returns>
	'''     The collection of V74 Object.</returns>
	''' --------------------------------------------------------------------------------
	Public Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection) As DataObjectV74.Device.UserAuth.CTrackInfoCollection
		Dim cv As New DataObjectV74.Device.UserAuth.CTrackInfoCollection
		' Every source item becomes a new V74 object in the same order, whatever its edit flag.
		For Each c As DataObjectV41.Device.UserAuth.CTrackInfo In sourceList
			cv.Add(ConvertItem(c, Nothing))
		Next
		Return cv
	End Function

	''' --------------------------------------------------------------------------------
	''' <summary>
	'''     Convert data from source list (V41 objects list) into destination list (V74 objects list).</summary>
	''' <param name="sourceList">
	'''     The list of V41 objects.</param>
	''' <param name="destList">
	'''     The list of V74 objects.</param>
	''' <param name="intStartIndex">
	'''     The start index of destination object.</param>
	''' <returns>
	'''     The number of indexes converted.</returns>
	''' --------------------------------------------------------------------------------
	Public Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection, _
										  ByRef destList As DataObjectV74.Device.UserAuth.CTrackInfoCollection, _
										  ByVal intStartIndex As Integer) As Integer
		Dim indexList As Integer() = Nothing

		' Create list of new item index in V74 collection
		Dim newItemCount As Integer = 0
		' Collects the destination slots from intStartIndex on that are flagged as added or
		' modified. When intStartIndex is past the last index, nothing is collected and 0 is
		' returned.
		If (intStartIndex <= destList.Count - 1) Then
			Dim i As Integer
			With destList
				For i = intStartIndex To .Count - 1
					Select Case .Item(i).EditFlag
						Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, _
							 DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
							' The array grows by one per match, so indexList(k) holds the k-th
							' flagged slot.
							ReDim Preserve indexList(newItemCount)
							indexList(newItemCount) = i
							newItemCount += 1
					End Select
				Next
			End With
		End If

		'if have not any new item then exit.
		If newItemCount <= 0 Then
			Return 0
		End If

		'Copy data from V41 objects into V74 objects
		Dim index As Integer = 0
		' The k-th source item flagged added, modified or deleted is written into the k-th
		' collected slot, so both collections must list those items in the same order.
		' Qualifying items beyond the last slot are not converted.
		For Each item As DataObjectV41.Device.UserAuth.CTrackInfo In sourceList
			Select Case item.EditFlag
				Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended, _
					DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified, _
					DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
					If index >= newItemCount Then Exit For
					ConvertItem(item, destList.Item(indexList(index)))
					index += 1
			End Select
		Next

		' This is the number of source items written, which may be fewer than newItemCount.
		Return index
	End Function

	Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV74.Device.UserAuth.CTrackInfo) As DataObjectV74.Device.UserAuth.CTrackInfo
		If (source Is Nothing) Then
			Return Nothing
		End If
		If (dest Is Nothing) Then
			dest = New DataObjectV74.Device.UserAuth.CTrackInfo
		End If

		With dest
			' TrackSetting is always replaced by a new object, even when dest is reused.
			.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

			' Without a source counter, dest keeps whatever TrackCounter it already had. With one,
			' it is replaced and all five counter lists are rebuilt.
			If source.TrackCounter IsNot Nothing Then
				.TrackCounter = New DataObjectV74.Device.UserAuth.Parameter.CTrackCounter()
				With .TrackCounter
					.TrackID = source.TrackCounter.TrackID
					.TrackType = source.TrackCounter.TrackType
					Dim ind As Integer = 0

					'Copy data from V41 objects into V74 objects
					.TotalCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
					For ind = 0 To source.TrackCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(ind), Nothing))
					Next

					.CopyCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
					For ind = 0 To source.TrackCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(ind), Nothing))
					Next

					.PrintCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
					For ind = 0 To source.TrackCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(ind), Nothing))
					Next

					.ScanFaxCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
					For ind = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(ind), Nothing))
					Next

					.TotalSizeCounterList = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection()
					For ind = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(ind), Nothing))
					Next
				End With
			End If

			'CCommon
			.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear
		End With
		Return dest
	End Function

	''' <summary>
	''' source must not be Nothing; its TotalPrint, BwPrint, ColorPrint, ColorSend and
	''' BoxNumberLimit are read without checks.
	''' </summary>
	Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
		If (dest Is Nothing) Then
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

			'Color send
			.ColorSend.IsSend = source.ColorSend.IsSend

			With .BoxNumberLimit
				.IsLimitOn = source.BoxNumberLimit.IsLimitOn
				.Limit = source.BoxNumberLimit.Limit
				.LimitOn = source.BoxNumberLimit.LimitOn
				.LimitValue = source.BoxNumberLimit.LimitValue
			End With

			'V74で新しく追加された設定を初期化する
			With .FunctionLimit
				' If colour printing is allowed, the result is "All" whether or not
				' black-and-white is. Black-and-white alone gives "BlackOnly", and neither gives
				' "Off". For example, ColorPrint.IsPrint True with BwPrint.IsPrint False still
				' yields "All".
				If (source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True) Then
					.EnableCopy2 = "All"
					.EnablePrintSend2 = "All"
					.EnablePrint2 = "All"
				ElseIf (source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True) Then
					.EnableCopy2 = "BlackOnly"
					.EnablePrintSend2 = "BlackOnly"
					.EnablePrint2 = "BlackOnly"
				ElseIf (source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False) Then
					.EnableCopy2 = "All"
					.EnablePrintSend2 = "All"
					.EnablePrint2 = "All"
				Else
					.EnableCopy2 = "Off"
					.EnablePrintSend2 = "Off"
					.EnablePrint2 = "Off"
				End If

				' Fax send and scan never become "Off": without colour send they fall back to
				' "BlackOnly".
				If (source.ColorSend.IsSend = True) Then
					.EnableFaxSend2 = "All"
					.EnableScan2 = "All"
				Else
					.EnableFaxSend2 = "BlackOnly"
					.EnableScan2 = "BlackOnly"
				End If
			End With
			' V41 has no custom patterns, so both start disabled.
			.CopyCustomPattern.IsEnable = False
			.ScanCustomPattern.IsEnable = False
		End With

		Return dest

	End Function

	Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
		If (dest Is Nothing) Then
			dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
		End If

		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With

		Return dest
	End Function

	Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
		If (dest Is Nothing) Then
			dest = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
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
