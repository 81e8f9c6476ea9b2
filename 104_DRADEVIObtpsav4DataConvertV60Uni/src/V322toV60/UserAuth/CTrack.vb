' Converts user-authentication track records from the V322 data objects into the V60 data objects.
' CreateCollection builds a fresh V60 list with one converted item per source item. MoveCollection
' instead writes changed source items into existing destination items that carry a Modified or
' Appended flag. Both go through ConvertItem, which rebuilds the track setting through
' ConvertTrackSetting and the counter lists through ConvertTypeCounter and ConvertSizeCounter. The
' IsMonochrome flag is passed down this chain and only changes how the function-limit fields are
' derived from the source print and send permissions.
Imports DRADEVIO.bt.psa.v4

Namespace V322toV60.UserAuth

	Public Class CTrack


#Region"変換"
		''' <summary>
		''' プロパティ設定
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, _
																 ByVal IsMonochrome As Boolean) As DataObjectV60.Device.UserAuth.CTrackInfoCollection
			Dim targetList As New DataObjectV60.Device.UserAuth.CTrackInfoCollection

			'***** ListにDateObjectを設定  *****
			For Each source_item As DataObjectV322.Device.UserAuth.CTrackInfo In sourceList
				' Nothing is passed as dest, so each source item yields a new V60 item and source
				' order is kept. A Nothing source item makes ConvertItem return Nothing, and that
				' Nothing is added to the list as it is.
				targetList.Add(ConvertItem(source_item, Nothing, IsMonochrome))
			Next

			Return targetList
		End Function

		''' <summary>
		''' 一覧をコピーする(ソースと同数のインスタンスが生成されている必要有り)
		''' </summary>
		''' <param name="sourceList"></param>
		''' <param name="destList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CTrackInfoCollection, _
																ByRef destList As DataObjectV60.Device.UserAuth.CTrackInfoCollection, _
																ByVal intStartIndex As Integer, _
																ByVal IsMonochrome As Boolean) As Integer
			'***** ソース側で変更されている個数を調べる  *****
			Dim i As Integer
			' Holds the indexes of the flagged destination slots and grows by one element per hit
			' through ReDim Preserve. For example, with start index 2 and flags at indexes 3 and
			' 5, it ends as {3, 5} and changeCount is 2.
			Dim index() As Integer = Nothing
			Dim changeCount As Integer = 0
			Dim convCount As Integer = 0
			With destList
				' Only destination slots from intStartIndex onward are scanned. If the start index
				' is past the last index, nothing is converted and 0 is returned.
				If intStartIndex < .Count Then
					For i = intStartIndex To (.Count - 1)
						' Only Modified and Appended destination slots become targets; slots with
						' any other flag are skipped and left unchanged.
						Select Case .Item(i).EditFlag
							Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified _
							, DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended

								ReDim Preserve index(changeCount)
								index(changeCount) = i
								changeCount += 1
						End Select
					Next i

					'***** 変更がある場合は変換する  *****
					If changeCount > 0 Then
						' Changed source items (Add, Modify, Delete) are paired with flagged
						' destination slots by order: the nth changed source fills the nth flagged
						' slot. Changed sources left over once the slots run out are not moved.
						For Each source_item As DataObjectV322.Device.UserAuth.CTrackInfo In sourceList
							Select Case source_item.EditFlag
								Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended _
								, DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified _
								, DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted

									'***** コピー先へとコピー  *****
									If convCount >= changeCount Then Exit For
									' ConvertItem fills the existing destination object in place,
									' so the item in destList keeps its reference while its
									' fields, including EditFlag, are overwritten from the source.
									ConvertItem(source_item, .Item(index(convCount)), IsMonochrome)
									convCount += 1

							End Select
						Next
					End If
				End If
			End With

			' This is the number of destination slots actually written. It is at most changeCount,
			' and it is fewer when sourceList holds fewer changed items than there are flagged
			' slots.
			Return convCount
		End Function



		''' <summary>
		''' アイテムを変換(1個)
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CTrackInfo, _
																		 ByVal dest As DataObjectV60.Device.UserAuth.CTrackInfo, _
																		 ByVal IsMonochrome As Boolean) _
																	As DataObjectV60.Device.UserAuth.CTrackInfo
			' A missing source yields Nothing, and in that case any dest passed in is not touched.
			If source Is Nothing Then Return Nothing
			If dest Is Nothing Then dest = New DataObjectV60.Device.UserAuth.CTrackInfo

			'***** TrackSetting *****
			With dest
				' Nothing is passed as dest, so TrackSetting is always replaced with a new
				' instance and any setting already held by dest is discarded.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

				'***** TrackCounter *****
				If Not (source.TrackCounter Is Nothing) Then
					' The counter is rebuilt from scratch on every call. Each of the five lists is
					' copied item by item in source order, so every source list must be
					' non-Nothing.
					.TrackCounter = New DataObjectV60.Device.UserAuth.Parameter.CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						Dim i As Integer = 0

						'*** TotalCounterList(cc2500) ***
						.TotalCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
						Next

						'*** CopyCounterList(c2500) ***
						.CopyCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
						Next

						'*** PrintCounterList(c104EX)/PrintCounterList(c2500)  ***
						.PrintCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
						Next

						'*** ScanFaxCounterList(c364)
						.ScanFaxCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
						Next

						'*** TotalSizeCounterList(cc2500) ***
						.TotalSizeCounterList = New DataObjectV60.Device.UserAuth.Parameter.CSizeCounterCollection
						For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
						Next

					End With
				End If
				' The edit flag is mapped from the V322 enum to the V60 enum by the shared helper,
				' and it is set after the setting and counters are converted.
				.EditFlag = V322toV60.Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest
		End Function

		''' <summary>
		''' TrackSettingの変換
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting, _
																						 ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CTrackSetting, _
																						 ByVal IsMonochrome As Boolean _
																						) As DataObjectV60.Device.UserAuth.Parameter.CTrackSetting
			'***** dest インスタンスが設定されていない場合はインスタンスを生成  *****
			If dest Is Nothing Then
				' dest is ByRef, so a caller that passes a variable receives the new instance
				' through it as well as through the return value.
				dest = New DataObjectV60.Device.UserAuth.Parameter.CTrackSetting
			End If

			With dest
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword

				' The nested limit objects are written into the instances already held by dest
				' rather than replaced, so both they and the matching source sub-objects must be
				' non-Nothing here.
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

				'------------------------------------------------------
				'機能禁止
				'------------------------------------------------------
				With .FunctionLimit
					' Colour devices derive copy, scan and print from the two print permissions,
					' and derive fax and print-send from the colour send permission.
					If IsMonochrome = False Then

						'---ソース-------
						'・Print
						'・ColorSendLimit

						'---デスティネーション-------
						'・EnableCopy2
						'・EnablePrint2
						'・EnablePrintSend2
						'・EnableScan2
						'・EnableFaxSend2
						'・EnableMailSend2 ... 設定値無し
						'・EnablePCSend2   ...　設定値無し	
						If source.ColorPrint.IsPrint = True _
						And source.BwPrint.IsPrint = True Then
							' Colour print permission wins. If colour printing is allowed, all
							' three are "All" whatever the black-and-white setting.
							' Black-and-white alone gives "BlackOnly", and neither gives "Off".
							' For example, ColorPrint.IsPrint False with BwPrint.IsPrint True sets
							' all three to "BlackOnly".
							.EnableCopy2 = "All"
							.EnableScan2 = "All"
							.EnablePrint2 = "All"
						ElseIf source.ColorPrint.IsPrint = False _
						And source.BwPrint.IsPrint = True Then
							.EnableCopy2 = "BlackOnly"
							.EnableScan2 = "BlackOnly"
							.EnablePrint2 = "BlackOnly"
						ElseIf source.ColorPrint.IsPrint = True _
						And source.BwPrint.IsPrint = False Then
							.EnableCopy2 = "All"
							.EnableScan2 = "All"
							.EnablePrint2 = "All"
						Else
							.EnableCopy2 = "Off"
							.EnableScan2 = "Off"
							.EnablePrint2 = "Off"
						End If

						'------------------------------------------------------
						'ColorSendLimit
						'------------------------------------------------------
						If source.ColorSend.IsSend = True Then
							' Denying colour send still leaves black-only sending rather than
							' switching fax and print-send off.
							.EnableFaxSend2 = "All"
							.EnablePrintSend2 = "All"
						Else
							.EnableFaxSend2 = "BlackOnly"
							.EnablePrintSend2 = "BlackOnly"
						End If

					Else

						'------------------------------------------------------
						'モノクロ
						'------------------------------------------------------

						'***** Print *****
						.EnableCopy2 = "All"
						' On a monochrome device copy, print and print-send are always fully
						' enabled, and the source print permissions are not read.
						.EnablePrint2 = "All"

						'***** ColorSendLimit *****
						.EnablePrintSend2 = "All"

						' In this branch scan follows the colour send setting, instead of the
						' print permissions used for colour devices.
						If source.ColorSend.IsSend = True Then
							.EnableFaxSend2 = "All"
							.EnableScan2 = "All"
						Else
							.EnableFaxSend2 = "BlackOnly"
							.EnableScan2 = "BlackOnly"
						End If
					End If
				End With

				'*********************************************
				'CopyCustomPattern(New)
				'*********************************************
				With .CopyCustomPattern
					' Nothing is read from the source for the custom patterns, and both are always
					' disabled.
					.IsEnable = False
				End With

				'*********************************************
				'ScanCustomPattern(New)
				'*********************************************
				With .ScanCustomPattern
					.IsEnable = False
				End With


			End With

			Return dest
		End Function

		''' <summary>
		''' TypeCounterの変換
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, _
																							ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter) _
																						As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
			'***** dest インスタンスが設定されていない場合はインスタンスを生成  *****
			If dest Is Nothing Then
				dest = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
			End If
			With dest
				' Only the counter type and the count are copied. Callers in this class pass
				' Nothing as dest, so a new counter is created each time.
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function

		''' <summary>
		''' SizeCounterの変換
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, _
																							ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter) _
																						As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter

			'***** dest インスタンスが設定されていない場合はインスタンスを生成  *****
			If dest Is Nothing Then
				dest = New DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
			End If
			With dest
				' The size code and the count are copied one to one, and source is dereferenced
				' without a check, so it must not be Nothing.
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function

#End Region
	End Class
End Namespace
