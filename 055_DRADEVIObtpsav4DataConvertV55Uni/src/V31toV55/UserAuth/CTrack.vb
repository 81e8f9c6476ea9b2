' Converts user-authentication track records from the v3.1 data objects into the v5.5 data
' objects. CreateCollection builds a new destination list, while MoveCollection overwrites
' selected entries of an existing list in place. Both go through ConvertItem, which hands the
' setting block to ConvertTrackSetting and each counter row to ConvertTypeCounter or
' ConvertSizeCounter. Every converter takes an optional destination: Nothing makes it allocate a
' new object, and an existing object is filled and returned.
Imports KM = DRADEVIO.bt

Namespace V31toV55.UserAuth
	Public Class CTrack
		''' <summary>
		''' Keeps source order, so an empty source gives an empty collection, and a Nothing source
		''' item adds Nothing because ConvertItem returns Nothing for it.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As KM.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection) As KM.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfoCollection
			Dim dest As New KM.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfoCollection

			For Each source As KM.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo In sourceList
				dest.Add(ConvertItem(source, Nothing))
			Next

			Return dest
		End Function

		''' <summary>
		''' Returns how many destination entries were overwritten. For example, with intStartIndex
		''' 0, destination flags Appended, other, Deleted and source flags Modified, other,
		''' Appended, Deleted, slots 0 and 2 are collected. Source 0 fills slot 0 and source 2 fills
		''' slot 2, source 3 finds no slot left, and 2 is returned.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As KM.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection, ByRef destList As KM.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
			' Holds absolute destination indices and grows by one per qualifying slot; it stays
			' Nothing when none qualify, which is why intCount is checked before it is read.
			Dim intSameNo() As Integer = Nothing

			Dim i As Integer
			Dim intCount As Integer = 0

			Dim intSetCount As Integer = 0
			' Nothing is converted unless at least one entry lies from intStartIndex on. For
			' example, with Count 5 intStartIndex must be at most 4, otherwise 0 is returned.
			If intStartIndex < destList.Count Then
				For i = intStartIndex To destList.Count - 1
					Select Case destList(i).EditFlag
						Case KM.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, KM.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
							ReDim Preserve intSameNo(intCount)
							intSameNo(intCount) = i
							intCount += 1
						Case Else
					End Select
				Next

				If intCount > 0 Then
					For Each oSource As KM.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo In sourceList
						Select Case oSource.EditFlag
							Case KM.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, _
								KM.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified, _
								KM.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
								' The n-th source entry flagged New, Modify or Delete overwrites
								' the n-th collected slot. Once every collected slot is filled, the
								' rest are left out.
								If intSetCount >= intCount Then Exit For
								' The return value can be ignored because a non-Nothing
								' destination is filled and returned as the same object, so the
								' slot in destList is updated in place.
								ConvertItem(oSource, destList(intSameNo(intSetCount)))
								intSetCount += 1
							Case Else
						End Select
					Next
				End If
			End If

			Return intSetCount
		End Function

		''' <summary>
		''' Returns Nothing for a Nothing source; otherwise fills the given destination, or a new
		''' one, and returns it.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As KM.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo, ByVal dest As KM.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfo) As KM.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfo
			If source Is Nothing Then Return Nothing
			If dest Is Nothing Then dest = New KM.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfo

			Dim i As Integer

			' trackinfo
			With dest
				' TrackSetting
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
				' TrackCounter
				If source.TrackCounter IsNot Nothing Then
					' When the source has no counter this block is skipped, so a new item keeps
					' its default counter and an overwritten slot keeps its previous one.
					.TrackCounter = New KM.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						' TotalCounterList
						i = 0
						' Each list is created anew and filled item by item, so its length always
						' matches the source list's Count.
						.TotalCounterList = New KM.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
						For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
						Next

						' CopyCounterList
						.CopyCounterList = New KM.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
						For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
						Next

						' PrintCounterList
						.PrintCounterList = New KM.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
						For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
						Next

						' ScanFaxCounterList
						.ScanFaxCounterList = New KM.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
						For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
						Next

						' TotalSizeCounterList
						.TotalSizeCounterList = New KM.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounterCollection()
						For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
						Next
					End With
				End If

				' The flag is mapped between the two enum types by GetEditFlag rather than
				' assigned directly.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest
		End Function

		''' <summary>
		''' dest is ByRef, so an object created here is also written back to the caller's variable.
		''' The nested groups such as TotalPrint are filled through With, not created, so they must
		''' already exist on dest.
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As KM.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As KM.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTrackSetting) As KM.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTrackSetting
			If dest Is Nothing Then dest = New KM.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTrackSetting

			With dest
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword

				' TotalPrint
				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With

				' BwPrint
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With

				' ColorPrint
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With

				' ColorSend
				With .ColorSend
					.IsSend = source.ColorSend.IsSend
				End With

				' Limit
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With
				' The permissions are derived from the two print flags: color allowed gives All
				' whatever the black-and-white flag says, black-and-white only gives BlackOnly,
				' and neither gives Off. For example, ColorPrint.IsPrint True with BwPrint.IsPrint
				' False yields All.
				With .FunctionLimit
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

					' Fax send and scan are never set to Off; without color send they fall back to
					' BlackOnly.
					If source.ColorSend.IsSend = True Then
						.EnableFaxSend2 = "All"
						.EnableScan2 = "All"
					Else
						.EnableFaxSend2 = "BlackOnly"
						.EnableScan2 = "BlackOnly"
					End If
				End With

				' copy, scan custom pattern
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
		''' Copies the counter type and count; dest is ByRef, so a newly allocated object also
		''' reaches the caller's variable.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As KM.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As KM.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter) As KM.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter
			If dest Is Nothing Then dest = New KM.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function

		''' <summary>
		''' Copies the size code and count in the same way, allocating the destination when Nothing
		''' is passed.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As KM.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As KM.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter) As KM.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter
			If dest Is Nothing Then dest = New KM.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function

	End Class
End Namespace
