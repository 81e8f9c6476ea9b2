' Converts user-authentication track records from the V401 data objects into their V62
' counterparts. CreateCollection builds a new V62 collection from every source item.
' MoveCollection instead overwrites existing V62 items that are flagged Appended or Modified. Both
' go through ConvertItem, which converts the settings with ConvertTrackSetting and rebuilds the
' counter lists with ConvertTypeCounter and ConvertSizeCounter. Edit flags are translated by the
' shared GetEditFlag helper in CCommon.
Imports V401Auth = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports V401Param = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports V401Common = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports V62Auth = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports V62Param = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter
Imports V62Common = DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common

Namespace V401toV62.UserAuth

	Public Class CTrack

		''' <summary>
		''' Output keeps source order, and a Nothing source item is still added, as a Nothing entry,
		''' because ConvertItem returns Nothing for it.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As V401Auth.CTrackInfoCollection) As V62Auth.CTrackInfoCollection
			Dim destinationList As V62Auth.CTrackInfoCollection = New V62Auth.CTrackInfoCollection()
			Dim sourceItem As V401Auth.CTrackInfo
			For Each sourceItem In sourceList
				destinationList.Add(CTrack.ConvertItem(sourceItem, Nothing))
			Next
			Return destinationList
		End Function
		''' <summary>
		''' Pairs qualifying source items with qualifying destination slots in order and returns how
		''' many were overwritten. Example: destination items 2..4 flagged Appended, Registered,
		''' Modified with intStartIndex 2 give slots {2, 4}. Three qualifying source items then fill
		''' slots 2 and 4, and the function returns 2.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As V401Auth.CTrackInfoCollection, ByRef destList As V62Auth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
			Dim i As Integer
			Dim flgLen As Integer
			Dim flg() As Integer = Nothing
			flgLen = 0
			Dim j As Integer = 0
			' Nothing is converted and 0 is returned unless intStartIndex is below destList.Count.
			If intStartIndex <= destList.Count - 1 Then
				' Collects the indexes of destination items flagged Appended or Modified, growing
				' flg by one element per match so flgLen always equals its length.
				For i = intStartIndex To destList.Count - 1
					Select Case destList.Item(i).EditFlag
						Case V62Common.CEnumDefine.EEditFlag.Appended
							'Nop
						Case V62Common.CEnumDefine.EEditFlag.Modified
							'Nop
						Case Else
							Continue For
					End Select
					ReDim Preserve flg(flgLen)
					flg(flgLen) = i
					flgLen = flgLen + 1
				Next
				If flgLen <= 0 Then
					'条件なし
				Else
					Dim sourceItem As V401Auth.CTrackInfo
					' Only source items flagged Registered, Appended or Modified take a slot.
					' Other source items are skipped without consuming one.
					For Each sourceItem In sourceList
						Select Case sourceItem.EditFlag
							Case V401Common.CEnumDefine.EEditFlag.Registered
								'Nop
							Case V401Common.CEnumDefine.EEditFlag.Appended
								'Nop
							Case V401Common.CEnumDefine.EEditFlag.Modified
								'Nop
							Case Else
								Continue For
						End Select
						' Stops once every collected slot is filled, so surplus source items are
						' dropped.
						If j >= flgLen Then Exit For
						' Updates the existing destination item in place, so the returned
						' reference is not needed.
						CTrack.ConvertItem(sourceItem, destList.Item(flg(j)))
						j = j + 1
					Next
				End If
			End If
			' The count of converted items, which is 0 when no destination slot qualified.
			Return j
		End Function

		''' <summary>
		''' Fills dest when one is given, otherwise a new item. A Nothing source yields Nothing and
		''' leaves dest untouched.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As V401Auth.CTrackInfo, ByVal dest As V62Auth.CTrackInfo) As V62Auth.CTrackInfo
			Dim i As Integer

			If source Is Nothing Then Return Nothing
			If dest Is Nothing Then dest = New V62Auth.CTrackInfo

			With CType(dest, V62Auth.CTrackInfo)
				' Passing Nothing means TrackSetting is always replaced with a new object rather
				' than updated. TrackCounter, by contrast, is replaced only when the source has
				' one, so an existing destination counter otherwise stays.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

				'----------------------------
				'TrackCounterのコピー
				If source.TrackCounter Is Nothing = False Then
					.TrackCounter = New V62Param.CTrackCounter()
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						'TotalCounterListのコピー
						i = 0
						.TotalCounterList = New V62Param.CTypeCounterCollection()
						' Each counter list is rebuilt from an empty collection in source order.
						' The source lists are read without a Nothing check.
						For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
						Next i
						'CopyCounterListのコピー
						.CopyCounterList = New V62Param.CTypeCounterCollection()
						For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
						Next i
						'PrintCounterListのコピー
						.PrintCounterList = New V62Param.CTypeCounterCollection()
						For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
						Next i
						'ScanFaxCounterListのコピー
						.ScanFaxCounterList = New V62Param.CTypeCounterCollection()
						For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
						Next i
						'TotalSizeCounterListのコピー
						.TotalSizeCounterList = New V62Param.CSizeCounterCollection()
						For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
						Next i
					End With
				End If
				'----------------------------

				.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V401toV62.Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear()
			End With

			Return dest
		End Function

		''' <summary>
		''' source and its sub-settings are dereferenced without Nothing checks, and dest's nested
		''' objects must already exist. Because dest is ByRef, a caller's Nothing variable receives
		''' the new object.
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As V401Param.CTrackSetting, ByRef dest As V62Param.CTrackSetting) As V62Param.CTrackSetting

			If dest Is Nothing Then dest = New V62Param.CTrackSetting

			With CType(dest, V62Param.CTrackSetting)
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword
				With .TotalPrint										'.TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With
				With .BwPrint											'.BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With
				With .ColorPrint										'.ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With
				With .ColorSend											'.ColorSend
					.IsSend = source.ColorSend.IsSend()
				End With
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With
				With .FunctionLimit
					' Color print enabled gives All whether or not black-and-white print is on.
					' Only black-and-white print gives BlackOnly, and neither gives Off.
					If source.ColorPrint.IsPrint = True Then
						If source.BwPrint.IsPrint = True Then
							.EnableCopy2 = "All"
							.EnablePrintSend2 = "All"
							.EnablePrint2 = "All"
						Else
							.EnableCopy2 = "All"
							.EnablePrintSend2 = "All"
							.EnablePrint2 = "All"
						End If
					Else
						If source.BwPrint.IsPrint = True Then
							.EnableCopy2 = "BlackOnly"
							.EnablePrintSend2 = "BlackOnly"
							.EnablePrint2 = "BlackOnly"
						Else
							.EnableCopy2 = "Off"
							.EnablePrintSend2 = "Off"
							.EnablePrint2 = "Off"
						End If
					End If
					' Scan and fax send become All when color send is enabled and BlackOnly
					' otherwise, so they are never set to Off.
					If source.ColorSend.IsSend() = True Then
						.EnableFaxSend2 = "All"
						.EnableScan2 = "All"
					Else
						.EnableFaxSend2 = "BlackOnly"
						.EnableScan2 = "BlackOnly"
					End If
				End With
				' Custom patterns are always disabled on conversion, whatever the source holds.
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
		''' Copies the type and count. ByRef dest hands a newly created object back to a caller
		''' variable that held Nothing.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As V401Param.CTypeCounter, ByRef dest As V62Param.CTypeCounter) As V62Param.CTypeCounter
			If dest Is Nothing Then dest = New V62Param.CTypeCounter

			With CType(dest, V62Param.CTypeCounter)
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function

		''' <summary>
		''' Same pattern as ConvertTypeCounter, keyed by size code instead of counter type.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As V401Param.CSizeCounter, ByRef dest As V62Param.CSizeCounter) As V62Param.CSizeCounter
			If dest Is Nothing Then dest = New V62Param.CSizeCounter

			With CType(dest, V62Param.CSizeCounter)
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function

	End Class
End Namespace
