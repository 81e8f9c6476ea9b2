' Converts V322 user-authentication track records into V611 track objects. CreateCollection builds
' a new collection, while MoveCollection writes converted source records over existing destination
' entries that are flagged Deleted or Appended. Both go through ConvertItem. ConvertItem rebuilds
' the track setting through ConvertTrackSetting and the counter lists through ConvertTypeCounter
' and ConvertSizeCounter. IsMonochrome is passed down unchanged and only affects how
' ConvertTrackSetting derives the V611 function-limit strings.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V322toV611.Common.CCommon
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine

Namespace V322toV611.UserAuth
	Public Class CTrack
		''' <summary>
		''' Converts every source item in order into a freshly created V611 item. If an item's
		''' source is Nothing, ConvertItem returns Nothing, and that Nothing is added as is.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV611.Device.UserAuth.CTrackInfoCollection
			Dim destList As New DataObjectV611.Device.UserAuth.CTrackInfoCollection
			For Each itemSource As DataObjectV322.Device.UserAuth.CTrackInfo In sourceList
				destList.Add(ConvertItem(itemSource, Nothing, IsMonochrome))
			Next
			Return destList
		End Function

		''' <summary>
		''' Returns how many source records were written into destination slots. Existing
		''' destination objects are changed in place, and destList itself is never reassigned.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV611.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

			Dim index As Integer = 0
			Dim targetSourceindex As Integer = 0
			Dim targetindex As Integer() = Nothing
			Dim targetCount As Integer = 0
			Dim convertCount As Integer = 0

			With destList
				' Slots are searched only when intStartIndex is at most Count - 1; otherwise 0 is
				' returned.
				If (intStartIndex <= .Count - 1) Then
					' First pass collects, in ascending order, the indexes from intStartIndex
					' onward whose edit flag is Deleted or Appended. Any other flag skips the
					' entry.
					For index = intStartIndex To .Count - 1
						Select Case (.Item(index).EditFlag)
							Case (DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted) 'Delete
								'dc.delete" >削除</option>
							Case (DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended) 'Add
								'dc.add" >追加</option>
							Case Else
								Continue For
						End Select
						' The array grows by one element per match, so targetCount always equals
						' its length.
						ReDim Preserve targetindex(targetCount)
						targetindex(targetCount) = index
						targetCount += 1
					Next

					If (0 < targetCount) Then
						' Second pass takes source records whose flag is Registered or Modified
						' and fills the collected slots in order. Example: slots {2, 4} and three
						' qualifying sources give two conversions into items 2 and 4, and the
						' function returns 2.
						For Each itemSource As DataObjectV322.Device.UserAuth.CTrackInfo In sourceList
							Select Case (itemSource.EditFlag)
								Case (DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered) 'Default:デフォルト(未保存)
									'dc.undefinition" >未定義</option>
								Case (DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified) 'EditExecute:変更あり
									'dc.changes" >変更あり</option>
								Case (DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered) 'NoEdit:変更なし(未保存)
									'dc.nochanges" >変更なし</option>
								Case Else
									Continue For
							End Select
							' Stops once every collected slot has been filled; extra qualifying
							' sources are ignored.
							If convertCount >= targetCount Then Exit For
							' The return value is discarded because ConvertItem fills the passed
							' destination object directly.
							ConvertItem(itemSource, .Item(targetindex(convertCount)), IsMonochrome)
							convertCount += 1
						Next
					End If
				End If
			End With
			Return convertCount
		End Function

		''' <summary>
		''' With a dest supplied, that object is overwritten and returned. Otherwise a new one is
		''' created.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV611.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV611.Device.UserAuth.CTrackInfo
			Dim index As Integer = 0
			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New DataObjectV611.Device.UserAuth.CTrackInfo
			End If

			With dest
				' Passing Nothing means TrackSetting is always replaced by a new object, never
				' updated in place.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

				' When the source has no counter, dest keeps whatever TrackCounter it already had.
				If Not (source.TrackCounter Is Nothing) Then
					.TrackCounter = New DataObjectV611.Device.UserAuth.Parameter.CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						index = 0
						' Each counter list is replaced with a new collection, so entries in an
						' existing dest are discarded rather than merged.
						.TotalCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
						For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
						Next index

						.CopyCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
						For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
						Next index

						.PrintCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
						For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
						Next index

						.ScanFaxCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
						For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
						Next index

						.TotalSizeCounterList = New DataObjectV611.Device.UserAuth.Parameter.CSizeCounterCollection
						For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
						Next index
					End With
				End If
				' The V322 edit flag is mapped to its V611 value by GetEditFlag. In
				' MoveCollection, this overwrites the slot's Deleted or Appended flag.
				.EditFlag = GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With
			Return dest
		End Function

		''' <summary>
		''' Source and its nested objects must not be Nothing, since they are read directly. A newly
		''' created dest is also returned through the ByRef argument.
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV611.Device.UserAuth.Parameter.CTrackSetting
			If dest Is Nothing Then
				dest = New DataObjectV611.Device.UserAuth.Parameter.CTrackSetting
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
					' In colour mode, copy, scan and print are "All" whenever colour printing is
					' allowed, "BlackOnly" when only black-and-white printing is allowed, and
					' "Off" when neither is. Example: ColorPrint.IsPrint False with
					' BwPrint.IsPrint True gives "BlackOnly".
					If Not IsMonochrome Then
						If (source.ColorPrint.IsPrint) AndAlso (source.BwPrint.IsPrint) Then
							.EnableCopy2 = "All"
							.EnableScan2 = "All"
							.EnablePrint2 = "All"
						ElseIf (Not source.ColorPrint.IsPrint) AndAlso (source.BwPrint.IsPrint) Then
							.EnableCopy2 = "BlackOnly"
							.EnableScan2 = "BlackOnly"
							.EnablePrint2 = "BlackOnly"
						ElseIf (source.ColorPrint.IsPrint) AndAlso (Not source.BwPrint.IsPrint) Then
							.EnableCopy2 = "All"
							.EnableScan2 = "All"
							.EnablePrint2 = "All"
						Else
							.EnableCopy2 = "Off"
							.EnableScan2 = "Off"
							.EnablePrint2 = "Off"
						End If

						' Fax send and print-send follow only the colour-send flag and are never
						' "Off".
						If source.ColorSend.IsSend Then
							.EnableFaxSend2 = "All"
							.EnablePrintSend2 = "All"
						Else
							.EnableFaxSend2 = "BlackOnly"
							.EnablePrintSend2 = "BlackOnly"
						End If
					Else
						' In monochrome mode the print flags are not consulted: copy, print and
						' print-send are always "All". Scan and fax send follow the colour-send
						' flag.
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

				' Custom patterns have no V322 counterpart read here, so they are always disabled.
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
		''' Copies counter type and count. A supplied dest is updated in place; otherwise a new
		''' counter is created and returned.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV611.Device.UserAuth.Parameter.CTypeCounter

			If dest Is Nothing Then
				dest = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounter
			End If
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function

		''' <summary>
		''' Copies size code and count, with the same reuse-or-create handling of dest.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV611.Device.UserAuth.Parameter.CSizeCounter

			If dest Is Nothing Then
				dest = New DataObjectV611.Device.UserAuth.Parameter.CSizeCounter
			End If
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest
		End Function
	End Class
End Namespace
