' Converts track (department) entries from the V71 user-auth data objects into their V322
' counterparts. A track becomes a new V322 item with a freshly converted setting block, re-created
' counter lists and a mapped edit flag. CreateCollection converts every source item into new
' items. MoveCollection instead rewrites existing destination slots in place, pairing them in
' order with qualifying source items. ConvertItem is the single path both use, and it delegates to
' the setting and counter helpers below.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV322.Common

Namespace V71toV322.UserAuth
	Public Class CTrack
		''' <summary>
		''' Yields one destination entry per source entry in the same order, whatever its edit flag;
		''' a Nothing source entry adds Nothing, and an empty source gives an empty list.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection) As DataObjectV322.Device.UserAuth.CTrackInfoCollection
			Dim destList As New DataObjectV322.Device.UserAuth.CTrackInfoCollection()
            For Each source As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(source, Nothing))
            Next
			Return destList
		End Function

		''' <summary>
		''' Overwrites existing entries of destList from intStartIndex on rather than adding new
		''' ones, and returns how many were overwritten; destList itself is never resized.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV322.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
			Dim arysrc As Integer() = Nothing
			Dim arysrcCount As Integer = 0
			Dim destCount As Integer = 0
			' When intStartIndex is at or past the end there are no slots to fill, so the loops
			' are skipped and 0 is returned.
			If intStartIndex < destList.Count Then
                For i As Integer = intStartIndex To (destList.Count - 1)
                    ' First pass records the indexes of destination slots flagged Deleted or
                    ' Registered; only these may receive source data.
                    Select Case destList(i).EditFlag
                        Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' The index array grows by one per match and stays Nothing when no
                            ' slot qualifies, which the count check below guards.
                            ReDim Preserve arysrc(arysrcCount)
                            arysrc(arysrcCount) = i
                            arysrcCount += 1
                        Case Else
                    End Select
                Next i
                If arysrcCount > 0 Then
                    For Each source As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
                        Select Case source.EditFlag
                            ' Only source items flagged Registered, Appended or Modified are
                            ' moved; every other source item is skipped without using up a slot.
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every recorded slot has been filled, so extra
                                ' qualifying source items are dropped.
                                If destCount >= arysrcCount Then Exit For
                                ' The existing destination object is rewritten in place, so the
                                ' returned reference is not needed.
                                ConvertItem(source, destList(arysrc(destCount)))
                                destCount += 1
                            Case Else
                        End Select
                    Next
                End If
			End If
			' Example: dest flags from the start index are Registered, Modified, Deleted at 2, 3,
			' 4, so the slots are 2 and 4; source flags Appended, Deleted, Modified, Registered
			' fill 2 and 4, then the limit is hit and 2 is returned.
			Return destCount
		End Function

		''' <summary>
		''' A Nothing source returns Nothing and leaves dest untouched; otherwise dest, or a new
		''' item when dest is Nothing, is filled and returned.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV322.Device.UserAuth.CTrackInfo) As DataObjectV322.Device.UserAuth.CTrackInfo
			If source Is Nothing Then
				Return Nothing
			End If
			If dest Is Nothing Then
				dest = New DataObjectV322.Device.UserAuth.CTrackInfo()
			End If
			With dest
				' The setting is always rebuilt as a new object, replacing any setting the
				' destination already held.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
				' With no source counter, the destination keeps whatever counter it already had.
				If Not source.TrackCounter Is Nothing Then
					.TrackCounter = New DataObjectV322.Device.UserAuth.Parameter.CTrackCounter()
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						Dim ii As Integer = 0
						' Each counter list is created anew, so a reused destination ends with the
						' source counts only, not with appended ones.
						.TotalCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection()
						For ii = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(ii), Nothing))
						Next ii

						.CopyCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection()
						For ii = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(ii), Nothing))
						Next ii

						.PrintCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection()
						For ii = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(ii), Nothing))
						Next ii

						.ScanFaxCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection()
						For ii = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(ii), Nothing))
						Next ii

						.TotalSizeCounterList = New DataObjectV322.Device.UserAuth.Parameter.CSizeCounterCollection()
						For ii = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(ii), Nothing))
						Next ii
					End With
				End If
				' The V71 edit flag is mapped to the V322 enum through the shared CCommon helper.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With
			Return dest
		End Function

		''' <summary>
		''' Copies the track settings field by field, then derives the print and send permissions
		''' from the V71 function-limit strings, overriding the copied values.
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting
			If dest Is Nothing Then
				dest = New DataObjectV322.Device.UserAuth.Parameter.CTrackSetting()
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
                    ' This copied IsPrint value, and the colour one below, are always replaced by
                    ' the function-limit rule further down.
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

                With source.FunctionLimit
                    ' The checks run in priority order. Any "All" allows both colour and black
                    ' printing. Otherwise any "BlackOnly" allows black only, and otherwise neither
                    ' is allowed. For example, EnableCopy2 "BlackOnly" with EnablePrint2 "All"
                    ' allows both. String.Equals is an exact, case-sensitive match and is False
                    ' for Nothing.
                    If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse "All".Equals(.EnablePrint2) = True Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse "BlackOnly".Equals(.EnablePrint2) = True Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If

                    ' Colour sending is allowed only when fax send or scan is "All"; any other
                    ' value, including Nothing, turns it off.
                    If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) = True Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If

                End With

			End With
			Return dest
		End Function

		''' <summary>
		''' Copies the counter type and count into dest, creating it when Nothing; the new object is
		''' also handed back through the ByRef argument.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
			If dest Is Nothing Then
				dest = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounter()
			End If
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function

		''' <summary>
		''' Copies the paper size code and count into dest, creating it when Nothing.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
			If dest Is Nothing Then
				dest = New DataObjectV322.Device.UserAuth.Parameter.CSizeCounter()
			End If
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest
		End Function
	End Class
End Namespace
