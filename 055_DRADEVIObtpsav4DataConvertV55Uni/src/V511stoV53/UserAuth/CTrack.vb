' Converts track records from the V511s user-auth data model into the V53 model. CreateCollection
' builds a fresh V53 collection by converting every source item. MoveCollection instead overwrites
' existing V53 items flagged Appended or Modified, pairing them in order with source items flagged
' Appended, Modified or Deleted. ConvertItem does the per-record work, passing the settings to
' ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. Those
' helpers create a destination object when given Nothing, otherwise fill the one passed in, and
' return it either way.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V511stoV53.Common

Imports KM_V53Common = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports KM_V53UserAuth = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports KM_V53_ParamUserAuth = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports KM_V53BaseCommon = DRADEVIO.bt.psa.v4.DataObjectV53.Device.BaseCommon
Imports KM_V511sUserAuth = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth
Imports KM_V511s_ParamUserAuth = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter
Imports KM_V511sCommon = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common

Namespace V511stoV53.UserAuth
	Public Class CTrack
#Region "Convert Collection Method"
		Public Shared Function CreateCollection( _
			ByVal sourceList As KM_V511sUserAuth.CTrackInfoCollection, _
			ByVal IsMonochrome As Boolean) As KM_V53UserAuth.CTrackInfoCollection

			Dim tempList As New KM_V53UserAuth.CTrackInfoCollection()

			Dim TempItem As KM_V511sUserAuth.CTrackInfo

			For Each TempItem In sourceList
				' Passing Nothing as the destination makes each converted item a new object; a
				' source entry that is Nothing adds a Nothing entry, because ConvertItem returns
				' Nothing for it.
				tempList.Add(CTrack.ConvertItem(TempItem, Nothing, IsMonochrome))
			Next

			Return tempList
		End Function

		Public Shared Function MoveCollection( _
			ByVal sourceList As KM_V511sUserAuth.CTrackInfoCollection, _
			ByRef destList As KM_V53UserAuth.CTrackInfoCollection, _
			ByVal intStartIndex As Integer, _
			ByVal IsMonochrome As Boolean) As Integer

			Dim i As Integer
			Dim SourceIndex As Integer
			Dim DestIndexs() As Integer = Nothing
			Dim DestCount As Integer
			' SourceCount is never assigned before use, so it starts at the Integer default of 0
			' and counts the destination items overwritten.
			Dim SourceCount As Integer

			Dim SourceItem As KM_V511sUserAuth.CTrackInfo

			' get index from destList
			SourceIndex = 0 ' set default source index
			DestCount = 0
			With destList
				' The loop only runs when intStartIndex is at or below the last index of destList;
				' otherwise nothing is converted and 0 is returned.
				If intStartIndex <= .Count - 1 Then
					' This pass collects, in ascending order, the positions of destination items
					' flagged Appended or Modified; it does not change them yet.
					For i = intStartIndex To .Count - 1
						Select Case .Item(i).EditFlag

							Case KM_V53Common.CEnumDefine.EEditFlag.Appended, _
								KM_V53Common.CEnumDefine.EEditFlag.Modified

								' The array grows by one slot per match, so matches at 3 and 5
								' with intStartIndex 2 give DestIndexs = {3, 5} and SourceIndex =
								' 2.
								ReDim Preserve DestIndexs(0 To SourceIndex)
								DestIndexs(SourceIndex) = i
								SourceIndex = SourceIndex + 1
						End Select
					Next

					' convert data
					If SourceIndex > 0 Then
						' The nth flagged source item is written into the nth collected
						' destination position; source items with any other flag are skipped and
						' use no slot.
						For Each SourceItem In sourceList
							Select Case SourceItem.EditFlag
								Case KM_V511sCommon.CEnumDefine.EEditFlag.Appended, _
									KM_V511sCommon.CEnumDefine.EEditFlag.Modified, _
									KM_V511sCommon.CEnumDefine.EEditFlag.Deleted

									' Stops once every collected destination slot is used, so
									' surplus flagged source items are ignored.
									If SourceCount >= SourceIndex Then Exit For
									' ConvertItem fills the existing destination object in place,
									' so its return value is not needed here.
									CTrack.ConvertItem(SourceItem, destList(DestIndexs(SourceCount)), IsMonochrome)
									SourceCount = SourceCount + 1

							End Select
						Next
					End If
				End If
			End With

			' The result is at most the number of flagged destination items, and 0 when none were
			' found.
			Return SourceCount
		End Function

		Public Shared Function ConvertItem( _
			ByVal source As KM_V511sUserAuth.CTrackInfo, _
			ByVal dest As KM_V53UserAuth.CTrackInfo, _
			ByVal IsMonochrome As Boolean) As KM_V53UserAuth.CTrackInfo

			If source Is Nothing Then Return Nothing
			If dest Is Nothing Then dest = New KM_V53UserAuth.CTrackInfo()

			Dim i As Integer
			Dim tempTrackSetting As KM_V53_ParamUserAuth.CTrackSetting = Nothing

			With dest
				' tempTrackSetting is Nothing, so a new setting object is always built and
				' replaces whatever TrackSetting dest already had.
				.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, tempTrackSetting, IsMonochrome)
				' When the source has no counter, dest keeps its current TrackCounter; when it has
				' one, a new counter replaces the old, so the lists are rebuilt rather than
				' merged.
				If source.TrackCounter IsNot Nothing Then
					.TrackCounter = New KM_V53_ParamUserAuth.CTrackCounter()

					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						i = 0
						.TotalCounterList = New KM_V53_ParamUserAuth.CTypeCounterCollection()
						' Each of the five counter lists is copied in source order, with every
						' entry converted into a new object.
						For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add( _
								CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
						Next i

						.CopyCounterList = New KM_V53_ParamUserAuth.CTypeCounterCollection()
						For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add( _
								CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
						Next i

						.PrintCounterList = New KM_V53_ParamUserAuth.CTypeCounterCollection()
						For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add( _
								CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
						Next i

						.ScanFaxCounterList = New KM_V53_ParamUserAuth.CTypeCounterCollection()
						For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add( _
								CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
						Next i

						.TotalSizeCounterList = New KM_V53_ParamUserAuth.CSizeCounterCollection()
						For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add( _
								CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
						Next i

					End With
				End If

				' The two versions use different edit-flag enums, so the flag is mapped through
				' CCommon rather than assigned directly.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest
		End Function

		Public Shared Function ConvertTrackSetting( _
			ByVal source As KM_V511s_ParamUserAuth.CTrackSetting, _
			ByRef dest As KM_V53_ParamUserAuth.CTrackSetting, _
			ByVal IsMonochrome As Boolean) As KM_V53_ParamUserAuth.CTrackSetting

			' dest is ByRef, so a setting created here is also handed back to the caller's
			' variable, not only returned.
			If dest Is Nothing Then dest = New KM_V53_ParamUserAuth.CTrackSetting()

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
				'add start 2011/05/15
				With .BoxNumberLimit
					' Both pairs of box-number fields are copied as they are, with no check
					' between IsLimitOn and LimitOn.
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With
				'add end 2011/05/15

				With .FunctionLimit

					' On a color device, copy, print and print-send limits come from the two print
					' permissions: "All" when color printing is allowed, "BlackOnly" when only
					' black-and-white is, "Off" when neither is. For example, ColorPrint.IsPrint
					' False with BwPrint.IsPrint True gives "BlackOnly" for all three.
					If Not IsMonochrome Then
						''PrintColor limit and Print limit
						If source.ColorPrint.IsPrint AndAlso _
							source.BwPrint.IsPrint Then
							.EnableCopy2 = "All"
							.EnablePrintSend2 = "All"
							.EnablePrint2 = "All"

						ElseIf Not source.ColorPrint.IsPrint AndAlso _
							source.BwPrint.IsPrint Then
							.EnableCopy2 = "BlackOnly"
							.EnablePrintSend2 = "BlackOnly"
							.EnablePrint2 = "BlackOnly"

						ElseIf source.ColorPrint.IsPrint AndAlso _
							Not source.BwPrint.IsPrint Then
							.EnableCopy2 = "All"

							.EnablePrintSend2 = "All"

							.EnablePrint2 = "All"

						Else
							.EnableCopy2 = "Off"
							.EnablePrintSend2 = "Off"
							.EnablePrint2 = "Off"
						End If

						''ColorSend and FaxSend limit
						If source.ColorSend.IsSend Then
							.EnableFaxSend2 = "All"
							.EnableScan2 = "All"
						Else
							.EnableFaxSend2 = "BlackOnly"
							.EnableScan2 = "BlackOnly"
						End If
					Else
						' On a monochrome device, copy, print and print-send are always "All"
						' whatever the print permissions are; scan and fax still follow
						' ColorSend.IsSend as in the color branch.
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

				' Neither custom pattern is read from the source; both are always disabled in the
				' result.
				With .CopyCustomPattern
					.IsEnable = False
				End With
				With .ScanCustomPattern
					.IsEnable = False
				End With
			End With
			Return dest
		End Function

		Public Shared Function ConvertTypeCounter( _
			ByVal source As KM_V511s_ParamUserAuth.CTypeCounter, _
			ByRef dest As KM_V53_ParamUserAuth.CTypeCounter) As KM_V53_ParamUserAuth.CTypeCounter
			' The counter type and its count are copied unchanged; a dest passed in is overwritten
			' and returned.
			If dest Is Nothing Then dest = New KM_V53_ParamUserAuth.CTypeCounter()

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function

		Public Shared Function ConvertSizeCounter( _
			ByVal source As KM_V511s_ParamUserAuth.CSizeCounter, _
			ByRef dest As KM_V53_ParamUserAuth.CSizeCounter) As KM_V53_ParamUserAuth.CSizeCounter
			' The size code and its count are copied unchanged, in the same way as
			' ConvertTypeCounter.
			If dest Is Nothing Then dest = New KM_V53_ParamUserAuth.CSizeCounter()

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function

#End Region

	End Class

End Namespace
