Option Strict On
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV401.Common

Namespace V53toV401.UserAuth
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' This class contains functions to convert CTrack class of UserAuth category from Unity format of V53 to V4.01.
	''' </summary>
	''' <remarks>
	''' </remarks>
	''' -----------------------------------------------------------------------------
	Public Class CTrack

#Region "Function for CTrackSet Collection Object"

		''' -----------------------------------------------------------------------------
		''' <summary>
		''' Functions to create new CTrackInfo Collection Object.
		''' </summary>
		''' <param name="sourceList">CTrackInfo Collection Object of V5.3 need to be converted.</param>
		''' <returns>Object of V4.01</returns>
		''' <remarks>
		''' </remarks>
		''' -----------------------------------------------------------------------------
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection) As DataObjectV401.Device.UserAuth.CTrackInfoCollection
			' Declare object
			Dim destList As New DataObjectV401.Device.UserAuth.CTrackInfoCollection()
			Dim item As DataObjectV53.Device.UserAuth.CTrackInfo

			' For each object in CTrackInfo Collection
			For Each item In sourceList
				' A Nothing source item gives a Nothing entry, so destList keeps the same count
				' and order as sourceList.
				destList.Add(ConvertItem(item, Nothing))
			Next item
			' Return CTrackInfo Collection Object
			Return destList
		End Function

		''' -----------------------------------------------------------------------------
		''' <summary>
		''' Function to modify exising CTrackInfo Collection Object.
		''' </summary>
		''' <param name="sourceList">CTrackInfo Collection Object of V5.3 need to be converted.</param>
		''' <param name="destList">already existing CTrackInfo Collection of V4.01</param>
		''' <param name="intStartIndex"> is the index to star process</param>
		''' <returns>number of setting </returns>
		''' <remarks>
		''' </remarks>
		''' -----------------------------------------------------------------------------
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV401.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
			' Declare variable
			Dim idx As Integer
			' The array stays Nothing until the first candidate is found, then grows by one for
			' each candidate.
			Dim intDestIdx() As Integer = Nothing
			Dim intAddCount As Integer = 0
			' This counts the destination entries overwritten and is also the return value.
			Dim intReplyIdx As Integer = 0

			'item of sourcecollection
			Dim sourceItem As DataObjectV53.Device.UserAuth.CTrackInfo

			With destList

				' If Last Index is larger than or equal to Start Index
				If intStartIndex <= .Count - 1 Then
					' Create add index array
					For idx = intStartIndex To .Count - 1
						' If EditFlag is not Add or Update, skip this item
						Select Case .Item(idx).EditFlag
							' This empty case keeps the entry as a candidate. Every other flag
							' skips it.
							Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
							Case Else
								Continue For
						End Select

						' Increase Array size
						ReDim Preserve intDestIdx(intAddCount)
						' Add to array
						intDestIdx(intAddCount) = idx
						' Increase count
						intAddCount = intAddCount + 1
					Next idx
					' If add count is larger than 0
					If intAddCount > 0 Then

						' For each source item
						For Each sourceItem In sourceList
							' Depend on EditFlag
							Select Case sourceItem.EditFlag
								' Each source item flagged Nothing, View or Delete overwrites the
								' next candidate in order. Such source items beyond the
								' candidates are left out. Example: flags from index 2 are Add,
								' View, Update, Add, giving candidates {2,4,5}. Source flags View,
								' Add, Delete then write into 2 and 4, and the function returns 2.
								Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
									' Convert item into the existing V4.01 object
									If intReplyIdx >= intAddCount Then Exit For
									ConvertItem(sourceItem, .Item(intDestIdx(intReplyIdx)))
									' Increase count
									intReplyIdx = intReplyIdx + 1
							End Select
						Next sourceItem
					End If

				End If

			End With
			'Return number of setting
			Return intReplyIdx

		End Function

		''' -----------------------------------------------------------------------------
		''' <summary>
		''' Functions to create or modify a CTrackInfo Object.
		''' </summary>
		''' <param name="source">CTrackInfo Object of V5.3 need to be converted.</param>
		''' <param name="dest">Object of V4.01 need to be modified.</param>
		''' <returns>Object of V4.01</returns>
		''' <remarks>
		''' </remarks>
		''' -----------------------------------------------------------------------------
		Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV401.Device.UserAuth.CTrackInfo) As DataObjectV401.Device.UserAuth.CTrackInfo
			' When source is Nothing, dest is left untouched and Nothing is returned.
			If source Is Nothing Then Return Nothing

			If dest Is Nothing Then
				dest = New DataObjectV401.Device.UserAuth.CTrackInfo()
			End If
			' Create new variable
			Dim intIndex As Integer

			' TrackSetting always becomes a new object built from source, so any setting already
			' held by dest is dropped.
			With dest
				' Convert TrackSet
				.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)

				' Convert TrackCounter
				If Not source.TrackCounter Is Nothing Then
					' The counter and all its lists are rebuilt from source, so counts already in
					' dest are discarded. When source has no counter, dest keeps the one it had.
					.TrackCounter = New DataObjectV401.Device.UserAuth.Parameter.CTrackCounter()
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						intIndex = 0
						.TotalCounterList = New DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection()
						' Counters are added in source order. Each source counter list must not be
						' Nothing.
						For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
						Next intIndex

						.CopyCounterList = New DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection()
						For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
						Next intIndex

						.PrintCounterList = New DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection()
						For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
						Next intIndex

						.ScanFaxCounterList = New DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection()
						For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
						Next intIndex

						.TotalSizeCounterList = New DataObjectV401.Device.UserAuth.Parameter.CSizeCounterCollection()
						For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
						Next intIndex

					End With
				End If

				' Convert EditFlag
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				' Convert IsExecuteCounterClear
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With
			' When dest is passed in, this is that same object, updated in place. MoveCollection
			' relies on this and ignores the return value.
			Return dest
		End Function

		''' -----------------------------------------------------------------------------
		''' <summary>
		''' Functions to create or modify a CTrackSetting Object.
		''' </summary>
		''' <param name="source">CTrackSetting Object of V5.3 need to be converted.</param>
		''' <param name="dest">Object of V4.01 need to be modified.</param>
		''' <returns>Object of V4.01</returns>
		''' <remarks>
		''' </remarks>
		''' -----------------------------------------------------------------------------
		Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting
			' source must not be Nothing because its members are read directly. Being ByRef, a
			' Nothing dest in the caller is replaced by the new object.
			If dest Is Nothing Then
				dest = New DataObjectV401.Device.UserAuth.Parameter.CTrackSetting()
			End If

			With dest
				' Convert Track ID
				.TrackID = source.TrackID

				' Convert Track Type
				.TrackType = source.TrackType

				' Convert  TrackName
				.TrackName = source.TrackName

				' Convert  TrackInfo
				.TrackInfo = source.TrackInfo

				' Convert EnableTrackPassword
				.EnableTrackPassword = source.EnableTrackPassword

				' Convert TrackPassword
				.TrackPassword = source.TrackPassword

				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With

				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					' This value is always overwritten by the function-permission mapping below.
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
					' Any function set to "All" grants both colour and black-and-white printing,
					' and "All" wins even when another function is "BlackOnly". Matching is exact
					' and case-sensitive, and a Nothing value matches neither string. This block
					' always replaces the IsPrint values copied from BwPrint and ColorPrint above.
					If "All".Equals(.EnableCopy2) _
					OrElse "All".Equals(.EnablePrintSend2) _
					OrElse "All".Equals(.EnablePrint2) Then
						dest.ColorPrint.IsPrint = True
						dest.BwPrint.IsPrint = True
					ElseIf "BlackOnly".Equals(.EnableCopy2) _
					OrElse "BlackOnly".Equals(.EnablePrintSend2) _
					OrElse "BlackOnly".Equals(.EnablePrint2) Then
						dest.ColorPrint.IsPrint = False
						dest.BwPrint.IsPrint = True
					Else
						dest.ColorPrint.IsPrint = False
						dest.BwPrint.IsPrint = False
					End If

					' Colour sending is granted only when fax send or scan is "All". "BlackOnly"
					' or any other value for these two turns it off.
					If "All".Equals(.EnableFaxSend2) OrElse _
					"All".Equals(.EnableScan2) Then
						dest.ColorSend.IsSend = True
					Else
						dest.ColorSend.IsSend = False
					End If
				End With

			End With

			Return dest
		End Function

		''' -----------------------------------------------------------------------------
		''' <summary>
		''' Functions to create or modify a CTypeCounter Object.
		''' </summary>
		''' <param name="source">CTypeCounter Object of V5.3 need to be converted.</param>
		''' <param name="dest">Object of V4.01 need to be modified.</param>
		''' <returns>Object of V4.01</returns>
		''' <remarks>
		''' </remarks>
		''' -----------------------------------------------------------------------------
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter
			' ByRef means a Nothing dest in the caller's variable is replaced by the new object.
			If dest Is Nothing Then
				dest = New DataObjectV401.Device.UserAuth.Parameter.CTypeCounter()
			End If

			' Start converting
			With dest
				' Convert Counter Type
				.CounterType = source.CounterType

				' Convert Count
				.Count = source.Count

			End With

			Return dest
		End Function

		''' -----------------------------------------------------------------------------
		''' <summary>
		''' Functions to create or modify a CSizeCounter Object.
		''' </summary>
		''' <param name="source">CSizeCounter Object of V5.3 need to be converted.</param>
		''' <param name="dest">Object of V4.01 need to be modified.</param>
		''' <returns>Object of V4.01</returns>
		''' <remarks>
		''' </remarks>
		''' -----------------------------------------------------------------------------
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter
			' ByRef means a Nothing dest in the caller's variable is replaced by the new object.
			If dest Is Nothing Then
				dest = New DataObjectV401.Device.UserAuth.Parameter.CSizeCounter()
			End If

			' Start converting
			With dest
				' Convert Size code
				.SizeCode = source.SizeCode

				' Convert Count
				.Count = source.Count

			End With
			Return dest
		End Function

#End Region

	End Class
End Namespace
