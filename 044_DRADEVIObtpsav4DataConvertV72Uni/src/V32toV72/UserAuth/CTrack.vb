' Converts user-authentication tracking records from the v3 data-object model into the v4 model.
' CreateCollection builds a new v4 list, while MoveCollection writes v3 records into existing v4
' records that are flagged Appended or Modified, pairing them in order. Both go through
' ConvertItem, which hands settings, type counters and size counters to the Convert helpers. Each
' helper fills the destination it is given, or creates one when given Nothing. The v4
' function-limit strings are derived from the v3 print and colour-send flags.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace V32toV72.UserAuth
	'************************************************************************************************/
	' * Class Name           : DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V32toV72.UserAuth.CTrack
	'*************************************************************************************************/
	Public Class CTrack
		''' <summary>
		''' Each source item is converted with no destination, so every entry is a new v4 object. An
		''' empty source gives an empty collection. A Nothing source item reaches Add as Nothing.
		''' </summary>
		Public Shared Function CreateCollection( _
		 ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection _
		) As v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection

			Dim destList As v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection
			destList = New v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection()
			Dim sourceData As v3.DataObjectV32.Device.UserAuth.CTrackInfo
			For Each sourceData In sourceList
				destList.Add(ConvertItem(sourceData, Nothing))
			Next

			Return (destList)
		End Function

		''' <summary>
		''' Returns how many destination records were overwritten. Example: destList has 5 items,
		''' intStartIndex is 2, and items 2 and 4 are Modified, so the slots are [2, 4]. If the
		''' source holds three eligible records, the first two go into items 2 and 4, and 2 is
		''' returned.
		''' </summary>
		Public Shared Function MoveCollection( _
		 ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
		 ByRef destList As v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
		 ByVal intStartIndex As Integer _
		) As Integer

			' Holds the destination indexes eligible for overwrite, in ascending order. The array
			' grows by one element per match through ReDim Preserve.
			Dim intMoveIndexs() As Integer = Nothing
			Dim intMoveIndexsCount As Integer = 0
			Dim intIndex As Integer = 0
			Dim sourceData As v3.DataObjectV32.Device.UserAuth.CTrackInfo
			With destList
				' Only destination records from intStartIndex onward are scanned. If intStartIndex
				' is at or beyond Count, nothing is scanned and 0 is returned.
				If intStartIndex < .Count Then
					For intIndexTemp As Integer = intStartIndex To .Count - 1
						Select Case .Item(intIndexTemp).EditFlag
							Case v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
							  v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
								ReDim Preserve intMoveIndexs(intMoveIndexsCount)
								intMoveIndexs(intMoveIndexsCount) = intIndexTemp
								intMoveIndexsCount += 1
						End Select
					Next

					' When no destination slot qualifies, the source list is not read at all.
					If intMoveIndexsCount > 0 Then
						For Each sourceData In sourceList
							Select Case sourceData.EditFlag
								Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered, _
								  v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, _
								  v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
									' Stops once every collected slot has been filled. Source
									' records whose flag is not Registered, Appended or Modified
									' are skipped and do not use up a slot.
									If intIndex >= intMoveIndexsCount Then Exit For
									' The existing v4 object is filled in place, so the function's
									' return value is not needed here.
									ConvertItem(sourceData, .Item(intMoveIndexs(intIndex)))
									intIndex += 1
							End Select
						Next
					End If
				End If
			End With

			' This is fewer than the number of slots when eligible source records run out first.
			Return intIndex
		End Function

		''' <summary>
		''' A Nothing source returns Nothing and leaves dest untouched. When source has no
		''' TrackCounter, the destination's counter is not assigned, so an existing record keeps its
		''' old one.
		''' </summary>
		Public Shared Function ConvertItem( _
		 ByVal source As v3.DataObjectV32.Device.UserAuth.CTrackInfo, _
		 ByVal dest As v4.DataObjectV72.Device.UserAuth.CTrackInfo _
		) As v4.DataObjectV72.Device.UserAuth.CTrackInfo

			If source Is Nothing Then Return Nothing
			If dest Is Nothing Then
				dest = New v4.DataObjectV72.Device.UserAuth.CTrackInfo
			End If

			With dest
				' Passing Nothing makes the helper build a fresh setting object, which replaces
				' any setting the destination already had.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

				If source.TrackCounter IsNot Nothing Then
					.TrackCounter = New v4.DataObjectV72.Device.UserAuth.Parameter.CTrackCounter()

					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						Dim i As Integer = 0

						' Each counter list is created anew before filling, so converting into an
						' existing record replaces its counters instead of appending duplicates.
						.TotalCounterList = New v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
						For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
						Next

						.CopyCounterList = New v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
						For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
						Next

						.PrintCounterList = New v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
						For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
						Next

						.ScanFaxCounterList = New v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
						For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
						Next

						.TotalSizeCounterList = New v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection()
						For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1

							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
						Next
					End With
				End If

				' The v3 edit flag is translated to the v4 enum through the shared helper rather
				' than copied.
				.EditFlag = v4.DataConvertV72.UnityToUnity.V32toV72.Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest
		End Function

		''' <summary>
		''' dest is ByRef, so a setting created here is also written back to the caller's variable.
		''' The nested parts of dest, such as TotalPrint, BwPrint and FunctionLimit, are written
		''' through directly and must already exist on the object.
		''' </summary>
		Public Shared Function ConvertTrackSetting( _
		 ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, _
		 ByRef dest As v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting _
		) As v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting

			If dest Is Nothing Then
				dest = New v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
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

				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With

				With .FunctionLimit
					' Mapping: colour and black-and-white both on gives "All", black-and-white
					' only gives "BlackOnly", colour only gives "All", and neither gives "Off".
					' For example, ColorPrint.IsPrint False with BwPrint.IsPrint True sets all
					' three print limits to "BlackOnly".
					If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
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

					' Fax and scan are never set to "Off". Without colour send they fall back to
					' "BlackOnly".
					If source.ColorSend.IsSend = True Then
						.EnableFaxSend2 = "All"
						.EnableScan2 = "All"
					Else
						.EnableFaxSend2 = "BlackOnly"
						.EnableScan2 = "BlackOnly"
					End If
				End With

				' The v3 source supplies no value for these, so the custom patterns are always
				' turned off.
				.CopyCustomPattern.IsEnable = False
				.ScanCustomPattern.IsEnable = False
			End With

			Return dest
		End Function

		''' <summary>
		''' Copies only the counter type and count. A destination passed in is overwritten in place.
		''' </summary>
		Public Shared Function ConvertTypeCounter( _
		 ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
		 ByRef dest As v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter _
		 ) As v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter


			If dest Is Nothing Then
				dest = New v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter()
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function

		''' <summary>
		''' Copies only the size code and count. Like the type-counter helper, it creates a
		''' destination when given Nothing.
		''' </summary>
		Public Shared Function ConvertSizeCounter( _
		 ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
		 ByRef dest As v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter _
		 ) As v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter


			If dest Is Nothing Then
				dest = New v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter()
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function
	End Class

End Namespace
