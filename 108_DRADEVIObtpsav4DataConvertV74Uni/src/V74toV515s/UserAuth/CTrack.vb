' Converts user-auth track data from the V74 object model into the V515s one. CreateCollection
' builds a fresh V515s collection by passing every V74 item through ConvertItem. MoveCollection
' instead writes V74 items into existing V515s entries flagged Modified. ConvertItem does the
' per-item work and hands the setting block to ConvertTrackSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. Each Convert method takes an existing dest to fill in
' place, or Nothing to get a new object, and returns the filled object.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine
Imports V74toV515sCommon = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV515s.Common

Namespace V74toV515s.UserAuth

	''' <summary>
	''' Holds only shared functions and no fields, so its methods keep no state between calls and
	''' can be called in any order.
	''' </summary>
	Public Class CTrack

#Region " Public Function "

		''' <summary>
		''' Create New TrackInfoCollection (V515s) From V74 TrackInfoCollection
		''' </summary>
		''' <param name="sourceList">V74 TrackInfoCollection</param>
		''' <returns>New TrackInfoCollection (V515s)</returns>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CTrackInfoCollection

			Dim retCollection As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CTrackInfoCollection

			' Items are converted in source order, so output positions match input positions. A
			' Nothing item in sourceList makes ConvertItem return Nothing, and that Nothing is
			' added to the result as it is.
			For Each destMember As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo In sourceList
				retCollection.Add(ConvertItem(destMember, Nothing))
			Next

			Return retCollection

		End Function

		''' <summary>
		''' Initialize Collection Member by V74 Value From Other Collection
		''' </summary>
		''' <param name="sourceList">V74 TrackInfoCollection</param>
		''' <param name="destList">Initialized Collection (return collection)</param>
		''' <param name="intStartIndex">Start Index</param>
		''' <returns>Count of Initialized Object</returns>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection, _
											  ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CTrackInfoCollection, _
											  ByVal intStartIndex As Integer) As Integer

			Dim intEditTargetIndexArray() As Integer = Nothing
			Dim intEditTargetCounter As Integer = 0
			Dim intDestMemberCounter As Integer = 0
			Dim i As Integer

			With destList
				' Nothing is written and 0 is returned when intStartIndex is past the last index.
				If intStartIndex <= .Count - 1 Then
					' Only entries from intStartIndex onward are scanned. For example, with
					' intStartIndex 1 and Modified entries at indexes 2 and 4, the array becomes
					' {2, 4} and intEditTargetCounter becomes 2.
					For i = intStartIndex To .Count - 1
						Select Case .Item(i).EditFlag
							Case EEditFlag.Modified, EEditFlag.Modified
								ReDim Preserve intEditTargetIndexArray(intEditTargetCounter)
								intEditTargetIndexArray(intEditTargetCounter) = i
								intEditTargetCounter += 1
						End Select
					Next
					If intEditTargetCounter > 0 Then
						' Modified source items are paired in order with the collected target
						' indexes. Continuing the example, the first two Modified source items
						' fill dest entries 2 and 4, and a third Modified item hits the limit
						' check and ends the loop.
						For Each destMember As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo In sourceList
							Select Case destMember.EditFlag
								Case EEditFlag.Modified, EEditFlag.Modified, EEditFlag.Modified
									If intDestMemberCounter >= intEditTargetCounter Then Exit For
									' The return value of ConvertItem is discarded because the
									' existing dest entry is changed in place.
									ConvertItem(destMember, .Item(intEditTargetIndexArray(intDestMemberCounter)))
									intDestMemberCounter += 1
							End Select
						Next
					End If
				End If
			End With

			' The count written is never more than the number of targets found or the number of
			' Modified source items, whichever is smaller.
			Return intDestMemberCounter

		End Function

		''' <summary>
		''' Copy Property From V74 Value
		''' </summary>
		''' <param name="source">V74 TrackInfo (Copy From)</param>
		''' <param name="dest">V515s TrackInfo (Copy To)</param>
		''' <returns>V515s TrackInfo (Copy To)</returns>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo, _
											ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CTrackInfo _
										  ) As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CTrackInfo

			' A Nothing source leaves any given dest untouched and yields Nothing.
			If source Is Nothing Then Return Nothing

			' Without a dest, a new V515s object is created, so CreateCollection always gets fresh
			' items.
			If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CTrackInfo

			With dest
				'-------------------------------------------------------
				'   V515s based Property Value  from "source"
				'-------------------------------------------------------
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
				' TrackCounter is replaced only when the source has one. Otherwise a dest passed
				' in by MoveCollection keeps its previous TrackCounter unchanged.
				If source.TrackCounter IsNot Nothing Then
					.TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTrackCounter()
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						Dim i As Integer = 0

						' Each counter list is rebuilt from scratch rather than merged, so no old
						' entries survive. An empty source list gives an empty collection because
						' the loop runs from 0 to -1. Each source list must not be Nothing, since
						' its Count is read without a check.
						.TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection()
						For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
						Next

						.CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection()
						For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
						Next

						.PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection()
						For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
						Next

						.ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection()
						For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
						Next

						.TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CSizeCounterCollection()
						For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
						Next
					End With
				End If

				'----------------------------------------------
				'   Other Property
				'----------------------------------------------
				.EditFlag = V74toV515sCommon.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With

			Return dest

		End Function

		''' <summary>
		''' Copy Property From V74 Value
		''' </summary>
		''' <param name="source">V74 TrackSetting (Copy From)</param>
		''' <param name="dest">V515s TrackSetting (Copy To)</param>
		''' <returns>V515s TrackSetting (Copy To)</returns>
		Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, _
												   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTrackSetting _
												   ) As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTrackSetting

			' The source and its sub-objects are read without Nothing checks. The code also
			' expects the TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit members of
			' dest to already be objects, because only their properties are set.
			If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTrackSetting
			With dest
				'-------------------------------------------------------
				'   V515s based Property Value  from "source"
				'-------------------------------------------------------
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

				' This value and the IsPrint values copied above are all overwritten by the
				' FunctionLimit block below, which sets the final values.
				.ColorSend.IsSend = source.ColorSend.IsSend


				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With

				'----------------------------------------------
				'   Set From Function Limit
				'----------------------------------------------
				With source.FunctionLimit

					'--- Set 1297 Color/B&W Print Flag
					If "All".Equals(.EnableCopy2) OrElse _
					   "All".Equals(.EnablePrintSend2) OrElse _
					   "All".Equals(.EnablePrint2) Then
						' The "All" test runs first, so it wins over "BlackOnly". For example,
						' EnableCopy2 = "BlackOnly" with EnablePrint2 = "All" still enables both
						' color and black-and-white printing.
						dest.ColorPrint.IsPrint = True
						dest.BwPrint.IsPrint = True
					ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse _
					   "BlackOnly".Equals(.EnablePrintSend2) OrElse _
					   "BlackOnly".Equals(.EnablePrint2) Then
						' Reached only when none of the three fields is "All" and at least one is
						' "BlackOnly".
						dest.ColorPrint.IsPrint = False
						dest.BwPrint.IsPrint = True
					Else
						' Any other value, including Nothing, disables both. String.Equals is
						' case-sensitive, so "all" does not match.
						dest.ColorPrint.IsPrint = False
						dest.BwPrint.IsPrint = False
					End If

					'--- Set 1297 Send Color
					If "All".Equals(.EnableFaxSend2) OrElse _
					   "All".Equals(.EnableScan2) Then
						' Color send is turned on only when fax send or scan is "All". "BlackOnly"
						' or any other value clears it.
						dest.ColorSend.IsSend = True
					Else
						dest.ColorSend.IsSend = False
					End If
				End With
			End With

			Return dest

		End Function

		''' <summary>
		''' Convert V74 CTypeCounter class Value to V515s Class Value
		''' </summary>
		''' <param name="source">V74 Value (Copy From)</param>
		''' <param name="dest">V515s Value (Copy To)</param>
		''' <returns>V515s Value (Copy To)</returns>
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, _
												  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter _
												  ) As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter

			' Because dest is passed ByRef, a Nothing variable passed by the caller is replaced
			' with the new object. The source must not be Nothing.
			If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter
			With dest
				'-------------------------------------------------------
				'   V515s based Property Value  from "source"
				'-------------------------------------------------------
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function

		''' <summary>
		''' Convert V74 CSizeCounter class Value to V515s Class Value
		''' </summary>
		''' <param name="source">V74 Value (Copy From)</param>
		''' <param name="dest">V515s Value (Copy To)</param>
		''' <returns>V515s Value (Copy To)</returns>
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, _
												  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter _
												  ) As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter

			' Same pattern as ConvertTypeCounter: a plain copy of size code and count into either
			' the given dest or a new one.
			If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter
			With dest
				'-------------------------------------------------------
				'   V515s based Property Value  from "source"
				'-------------------------------------------------------
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function

#End Region

	End Class
End Namespace
