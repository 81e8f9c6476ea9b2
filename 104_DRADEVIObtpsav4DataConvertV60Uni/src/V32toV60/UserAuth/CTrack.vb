' Converts user-authentication track records, meaning each track's settings and its usage
' counters, from the V32 data objects to the V60 ones. CreateCollection builds a new V60
' collection, while MoveCollection writes converted data into suitable entries already present in
' a V60 collection. Both paths go through ConvertItem, which uses ConvertTrackSetting,
' ConvertTypeCounter and ConvertSizeCounter for the nested parts. Edit flags are translated by the
' shared Common.CCommon.GetEditFlag helper.
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60
Imports V32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports V34 = DRADEVIO.bt.psa.v3.DataConvertV34
Imports V40 = DRADEVIO.bt.psa.v3.DataConvertV40

Namespace V32toV60.UserAuth

	Public Class CTrack

#Region "CreateCollection"
		''' <summary>
		''' Convert collection of CTrackInfo which type is V32 to V60.
		''' </summary>
		''' <param name="sourceList">The collection of CTrackInfo which type is V32.</param>
		''' <returns>Converted collection.</returns>
		Public Shared Function CreateCollection(ByVal sourceList As V32.Device.UserAuth.CTrackInfoCollection) As V60.Device.UserAuth.CTrackInfoCollection

			Dim stCollection As New V60.Device.UserAuth.CTrackInfoCollection

			For Each Item As V32.Device.UserAuth.CTrackInfo In sourceList
				' Passing Nothing as dest makes ConvertItem allocate a fresh V60 item. A source
				' entry that is Nothing comes back as Nothing and is still added, so the result
				' has the same count as sourceList.
				stCollection.Add(ConvertItem(Item, Nothing))
			Next
			Return stCollection
		End Function
#End Region

#Region "MoveCollection"
		''' <summary>
		''' Works in two passes. The first collects the indexes, from intStartIndex on, of
		''' destination items flagged Modified or Appended. The second fills those slots in order
		''' from source items flagged Registered, Modified or Appended. Example: destination flags
		''' [Modified, other, Appended] at the start give slots [start, start+2]. Source flags
		''' [Registered, other, Modified, Appended] then fill them from the first and third source
		''' items, and the result is 2.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As V32.Device.UserAuth.CTrackInfoCollection _
											, ByRef destList As V60.Device.UserAuth.CTrackInfoCollection _
											, ByVal intStartIndex As Integer) As Integer

			Dim intIndex As Integer
			Dim i As Integer
			Dim aryIndex() As Integer = Nothing
			Dim intArrayCount As Integer = 0
			Dim intAddCount As Integer = 0

			With destList
				' An empty destList or a start index past its last item skips all work, and the
				' function returns 0.
				If intStartIndex <= .Count - 1 Then
					For intIndex = intStartIndex To .Count - 1

						Select Case .Item(intIndex).EditFlag
                            Case V60.Device.Common.CEnumDefine.EEditFlag.Modified _
                                , V60.Device.Common.CEnumDefine.EEditFlag.Appended
								'情報有（通常の取得データ）
							Case Else
								Continue For
						End Select
						' The array grows by one for each matching slot. It stays Nothing when
						' nothing matches, which is why the count is checked before it is read.
						ReDim Preserve aryIndex(intArrayCount)
						aryIndex(intArrayCount) = intIndex
						intArrayCount += 1
					Next

					If intArrayCount > 0 Then
						For Each Item As V32.Device.UserAuth.CTrackInfo In sourceList

							Select Case Item.EditFlag
                                Case V32.Device.Common.CEnumDefine.EEditFlag.Registered _
                                    , V32.Device.Common.CEnumDefine.EEditFlag.Modified _
                                    , V32.Device.Common.CEnumDefine.EEditFlag.Appended
									'変換
									If intAddCount >= intArrayCount Then
										' Once every collected slot is filled, the remaining
										' eligible source items are ignored.
										Exit For
									End If
									' The existing destination item is passed as dest, so
									' ConvertItem fills it instead of creating a new one.
									Call ConvertItem(Item, .Item(aryIndex(intAddCount)))
									intAddCount += 1
								Case Else
									Continue For
							End Select
						Next
					End If
				End If
				' The return value counts the source items converted, never more than the number
				' of eligible destination slots.
				Return intAddCount
			End With
		End Function
#End Region

#Region "ConvertItem"
		''' <summary>
		''' A source of Nothing returns Nothing. A dest of Nothing gets a new object, otherwise the
		''' given dest is overwritten and returned.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As V32.Device.UserAuth.CTrackInfo, ByVal dest As V60.Device.UserAuth.CTrackInfo) As V60.Device.UserAuth.CTrackInfo
			Dim intIndex As Integer

			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New V60.Device.UserAuth.CTrackInfo
			End If

			With dest
				' A new setting object is always built, replacing any setting dest already had.
				' source.TrackSetting must be set, because its members are read directly.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
				' With no source counter, dest.TrackCounter is left unchanged, so a reused dest
				' keeps its earlier counter.
				If source.TrackCounter IsNot Nothing Then
					.TrackCounter = New V60.Device.UserAuth.Parameter.CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType
						intIndex = 0
						' Each counter list starts as a new collection, so earlier entries are
						' dropped. An empty source list gives an empty collection.
						.TotalCounterList = New V60.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
						Next
						.CopyCounterList = New V60.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
						Next
						.PrintCounterList = New V60.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
						Next
						.ScanFaxCounterList = New V60.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
						Next
						.TotalSizeCounterList = New V60.Device.UserAuth.Parameter.CSizeCounterCollection
						For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
						Next

					End With
				End If
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With
			Return dest
		End Function
#End Region

#Region "ConvertChildItems"

		''' <summary>
		''' dest is ByRef, so a caller's variable holding Nothing receives the new object. The
		''' nested With blocks need the sub-objects of dest, such as TotalPrint, to exist already.
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As V32.Device.UserAuth.Parameter.CTrackSetting _
												, ByRef dest As V60.Device.UserAuth.Parameter.CTrackSetting) As V60.Device.UserAuth.Parameter.CTrackSetting

			If dest Is Nothing Then
				dest = New V60.Device.UserAuth.Parameter.CTrackSetting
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
					' Colour print permission wins: whenever ColorPrint.IsPrint is True, the
					' result is "All" whatever the black-and-white setting. Example: colour False
					' with black-and-white True gives "BlackOnly" for copy, print-send and print.
					' Both False gives "Off".
					If source.ColorPrint.IsPrint = True AndAlso _
							  source.BwPrint.IsPrint = True Then
						.EnableCopy2 = "All"
						.EnablePrintSend2 = "All"
						.EnablePrint2 = "All"
					ElseIf source.ColorPrint.IsPrint = False AndAlso _
							source.BwPrint.IsPrint = True Then
						.EnableCopy2 = "BlackOnly"
						.EnablePrintSend2 = "BlackOnly"
						.EnablePrint2 = "BlackOnly"
					ElseIf source.ColorPrint.IsPrint = True AndAlso _
							source.BwPrint.IsPrint = False Then
						.EnableCopy2 = "All"
						.EnablePrintSend2 = "All"
						.EnablePrint2 = "All"
					Else
						.EnableCopy2 = "Off"
						.EnablePrintSend2 = "Off"
						.EnablePrint2 = "Off"
					End If
					' Fax and scan are never turned off here. They are "All" when colour sending
					' is allowed, otherwise "BlackOnly".
					If source.ColorSend.IsSend = True Then
						.EnableFaxSend2 = "All"
						.EnableScan2 = "All"
					Else
						.EnableFaxSend2 = "BlackOnly"
						.EnableScan2 = "BlackOnly"
					End If
				End With
				' Both custom patterns are disabled unconditionally, whatever the source contains.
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
		''' Copies the counter type and count, allocating dest through the ByRef parameter when it
		''' is Nothing.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As V32.Device.UserAuth.Parameter.CTypeCounter _
									 , ByRef dest As V60.Device.UserAuth.Parameter.CTypeCounter) As V60.Device.UserAuth.Parameter.CTypeCounter
			If dest Is Nothing Then
				dest = New V60.Device.UserAuth.Parameter.CTypeCounter
			End If

			With dest
                .CounterType = source.CounterType
                .Count = source.Count
			End With
			Return dest
		End Function

		''' <summary>
		''' Copies the size code and count, allocating dest through the ByRef parameter when it is
		''' Nothing.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As V32.Device.UserAuth.Parameter.CSizeCounter _
									 , ByRef dest As V60.Device.UserAuth.Parameter.CSizeCounter) As V60.Device.UserAuth.Parameter.CSizeCounter
			If dest Is Nothing Then
				dest = New V60.Device.UserAuth.Parameter.CSizeCounter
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
