' Converts track records and their counters from the V512s user-auth data objects into the V66
' ones, either as a new collection or by overwriting chosen slots in an existing one.
' CreateCollection and MoveCollection both pass each source item to ConvertItem. ConvertItem
' rebuilds the setting through ConvertTrackSetting and copies the counter lists through
' ConvertTypeCounter and ConvertSizeCounter. IsMonochrome is handed down unchanged to
' ConvertTrackSetting, where it decides the V66 function-limit strings. Every method is Shared and
' no state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Imports Src = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common

Namespace V512stoV66.UserAuth
	Public Class CTrack

		''' <summary>
		''' ضˆ”ظ”ائ‘نƒRƒپƒ“ƒgƒRƒŒƒNƒVƒ‡ƒ“گ¶گ¬
		''' </summary>
		''' <param name="sourceList">ˆع“®Œ³گف’èƒRƒŒƒNƒVƒ‡ƒ“</param>
		''' <returns>ˆع“®گ؝ƒRƒŒƒNƒVƒ‡ƒ“</returns>
		''' <remarks>كà“à‚ة‚ف’è’l‚حƒRƒ“ƒ{گف’è‚ج‚ـ‚ـ</remarks>
		Overloads Shared Function CreateCollection(ByVal sourceList As Src.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As CTrackInfoCollection
			' Every source item is converted whatever its EditFlag, in source order, and Nothing
			' makes ConvertItem allocate a new destination; a Nothing source item adds a Nothing
			' entry.
			Dim rtnList As New CTrackInfoCollection

			Dim srcItem As Src.CTrackInfo

			For Each srcItem In sourceList
				rtnList.Add(ConvertItem(srcItem, Nothing, IsMonochrome))
			Next

			Return rtnList

		End Function

		''' <summary>
		''' ƒŠƒXƒg‚ة•¶ژڈ—ٌگف’è—p‚جƒXƒgƒŒ[ƒWگف’èƒŒƒbƒZƒ[ƒWچڑچ‘
		''' </summary>
		''' <param name="sourceList">ˆع“®Œ³گف’èƒRƒŒƒNƒVƒ‡ƒ“</param>
		''' <param name="destList">ˆع“®گ؝ƒRƒŒƒNƒVƒ‡ƒ“</param>
		''' <returns> ˆع“®گ”</returns>
		''' <remarks>ƒگƒXƒgˆع“®گ؝ ï¼‌ ƒڈƒC ‚حچيڈœƒ‚پ[ƒh‚©پ‚گ®—‌‚³‚ê‚éگù’è‚حچيڈœڈˆ—‌‚ةˆص‚°اڈœ‚­ </remarks>
		Overloads Shared Function MoveCollection(ByVal sourceList As Src.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
			Dim intCnt As Integer

			' Indexes of destination slots that may be overwritten, grown one element at a time;
			' it stays Nothing when no slot qualifies.
			Dim intKey() As Integer = Nothing
			Dim intKeyCnt As Integer = 0
			Dim intMoveCnt As Integer = 0

			Dim srcItem As Src.CTrackInfo

			With destList
				'‹َگù’è‚جˆت’u‚ًŒںچُ
				If intStartIndex <= .Count - 1 Then
					For intCnt = intStartIndex To .Count - 1
						' Only Appended or Modified slots are candidates, e.g. flags [Registered,
						' Appended, Modified, Appended] with intStartIndex 1 give intKey = {1, 2,
						' 3}.
						If _
						.Item(intCnt).EditFlag = DestCommon.CEnumDefine.EEditFlag.Appended _
						OrElse .Item(intCnt).EditFlag = DestCommon.CEnumDefine.EEditFlag.Modified Then

							ReDim Preserve intKey(intKeyCnt)
							intKey(intKeyCnt) = intCnt
							intKeyCnt += 1
						End If
					Next

					'‹َگù’è‚ھڈمœل’è”è‚ج”‚ف‘±Œêڈˆ—‌‚ً‚·‚é
					If intKeyCnt > 0 Then
						' Registered, Modified or Deleted source items fill candidate slots in
						' order; items with other flags are skipped without using a slot, and
						' copying stops once the slots run out, so 5 qualifying items and 3 slots
						' return 3.
						For Each srcItem In sourceList
							Select Case srcItem.EditFlag
								Case SrcCommon.CEnumDefine.EEditFlag.Registered, SrcCommon.CEnumDefine.EEditFlag.Modified, SrcCommon.CEnumDefine.EEditFlag.Deleted
									If intMoveCnt >= intKeyCnt Then Exit For
									' The existing destination object is updated in place, so the
									' returned reference is not needed.
									ConvertItem(srcItem, .Item(intKey(intMoveCnt)), IsMonochrome)
									intMoveCnt += 1
							End Select
						Next
					End If

				End If

			End With

			' Number of source items actually written, never more than the number of candidate
			' slots.
			Return intMoveCnt

		End Function

		''' <summary>
		''' ڈêڈڈ‰»ˆ—_œ^
		''' </summary>
		''' <param name="source">ˆع“®Œ³گف’è‰µ</param>
		''' <param name="dest">‰gگف’èگ؟</param>
		''' <returns>‰gگف’èگ؟</returns>
		''' <remarks>null“n‚µ‰آ</remarks>
		Overloads Shared Function ConvertItem(ByVal source As Src.CTrackInfo, ByVal dest As CTrackInfo, ByVal IsMonochrome As Boolean) As CTrackInfo
			' A Nothing source leaves any given dest untouched.
			If source Is Nothing Then Return Nothing
			If dest Is Nothing Then
				dest = New CTrackInfo
			End If
			With dest
				' TrackSetting is always replaced by a new object, and source.TrackSetting must
				' not be Nothing because its fields are read without a check.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

				' When the source has no counter, the dest keeps whatever TrackCounter it already
				' had.
				If source.TrackCounter IsNot Nothing Then
					.TrackCounter = New CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						Dim intCnt As Integer = 0

						'‰‚آƒJƒEƒ“ƒ^‚ج0ڈî•ٌ‚ًڈو“¾
						.TotalCounterList = New CTypeCounterCollection
						' Each counter list is rebuilt from scratch index by index; the source
						' list must not be Nothing, and an empty one yields an empty list.
						For intCnt = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intCnt), Nothing))
						Next

						'ڈƒb”ƒfƒR‚ج0ڈî•ٌ‚ًڈو“¾
						.CopyCounterList = New CTypeCounterCollection
						For intCnt = 0 To source.TrackCounter.CopyCounterList.Count - 1

							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCnt), Nothing))
						Next

						'ڈoگح‰؟ˆêگضˆلƒ“ƒJƒEƒ“ƒ^‚ج0ˆ—
						.PrintCounterList = New CTypeCounterCollection
						For intCnt = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intCnt), Nothing))
						Next

						'ƒXƒLƒƒƒ“گM‰؟ˆêگضˆلƒ“ƒJƒEƒ“ƒ^‚ج0ˆ—
						.ScanFaxCounterList = New CTypeCounterCollection
						For intCnt = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intCnt), Nothing))
						Next

						'‘خ‹م ‚P’[’چڈoگح—تƒJƒEƒ“ƒ^‚ج0ˆ—
						.TotalSizeCounterList = New CSizeCounterCollection
						' Size counters carry SizeCode instead of CounterType, so they go through
						' ConvertSizeCounter.
						For intCnt = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intCnt), Nothing))
						Next
					End With
				End If

				' The source and destination edit flags are different enum types, so the value is
				' translated through GetEditFlag rather than assigned directly.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With
			Return dest
		End Function

		''' <summary>
		''' ’ا‰ïگف’èˆ—_œ^
		''' </summary>
		''' <param name="source">ˆع“®Œ³گف’è‰µ</param>
		''' <param name="dest">‰گف’èگ؟</param>
		''' <returns>‰گف’èگ؟</returns>
		Shared Function ConvertTrackSetting(ByVal source As SrcParam.CTrackSetting, ByRef dest As CTrackSetting, ByVal IsMonochrome As Boolean) As CTrackSetting
			' Because dest is ByRef, a caller passing a variable gets the new object back in it as
			' well as in the return value.
			If dest Is Nothing Then
				dest = New CTrackSetting
			End If
			With dest
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword
				'’چڈoگح—تگ§Œہˆّڈ
				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With

				'چ•”’ڈoگح گف’è
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With

				'ƒJƒٹƒہƒƒƒm”’ڈoگح
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With

				'ƒJƒٹƒہƒƒƒm‘—گM‰آ”Û
				With .ColorSend
					.IsSend = source.ColorSend.IsSend
				End With

				'BOXگف’èگ”گف’èڈêڈڈ
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With

				With .FunctionLimit
					' In colour mode the copy and print strings become All whenever colour
					' printing is allowed, BlackOnly when only black-and-white is allowed, and Off
					' when neither is; e.g. ColorPrint.IsPrint True with BwPrint.IsPrint False
					' gives All.
					If IsMonochrome = False Then
						'ƒtƒ‹گFƒ‚پ[ƒh‚ج‚ئ‚«‚جڈˆ—‌
						If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
							'گF‰آ, چ•”’‰آ‚جڈêچ‡
							.EnableCopy2 = "All"
							.EnablePrintSend2 = "All"
							.EnablePrint2 = "All"
						ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint Then
							'گF•s‰آپ, چ•”’‰آ‚جڈêچ‡
							.EnableCopy2 = "BlackOnly"
							.EnablePrintSend2 = "BlackOnly"
							.EnablePrint2 = "BlackOnly"
						ElseIf source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False Then
							'گF‰آپ, چ•”’•s‰آ‚جڈêچ‡
							.EnableCopy2 = "All"
							.EnablePrintSend2 = "All"
							.EnablePrint2 = "All"
						Else
							'گF•s‰آپ, چ•”’•s‰آ‚جڈêچ‡
							.EnableCopy2 = "Off"
							.EnablePrintSend2 = "Off"
							.EnablePrint2 = "Off"
						End If

						' Fax and scan depend only on ColorSend.IsSend and are never set to Off.
						If source.ColorSend.IsSend Then
							.EnableFaxSend2 = "All"
							.EnableScan2 = "All"
						Else
							.EnableFaxSend2 = "BlackOnly"
							.EnableScan2 = "BlackOnly"
						End If
					Else
						'چ•”’‚¾‚¯‚جŠê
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

				'ƒRƒsپ[ژg—pگ§ŒہƒpƒٹƒGپ[ƒVƒ‡ƒ“میź‚µ‚½
				With .CopyCustomPattern
					' Both custom patterns are always disabled, as no source field maps onto them.
					.IsEnable = False
				End With
				'ƒXƒLƒƒƒ“ژg—پگ§ŒہƒpƒٹƒGپ[ƒVƒ‡ƒ“میź‚µ‚½
				With .ScanCustomPattern
					.IsEnable = False
				End With
			End With

			Return dest

		End Function

		''' <summary>
		''' ƒJƒEƒ“ƒ^گف’èƒRƒsپ[_œ^
		''' </summary>
		''' <param name="source">ˆع“®Œ³گف’è‰µ</param>
		''' <param name="dest">‰گف’èگ؟</param>
		''' <returns>‰گف’èگ؟</returns>
		Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
			' source must not be Nothing; an existing dest is overwritten and returned.
			If dest Is Nothing Then
				dest = New CTypeCounter
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest

		End Function

		''' <summary>
		''' ƒJƒEƒ“ƒ^گف’èƒRƒsپ[_œ^
		''' </summary>
		''' <param name="source">ˆع“®Œ³گف’è‰µ</param>
		''' <param name="dest">‰گف’èگ؟</param>
		''' <returns>‰گف’èگ؟</returns>
		Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
			' Same contract as ConvertTypeCounter, copying the size code and count.
			If dest Is Nothing Then
				dest = New CSizeCounter
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest

		End Function


	End Class
End Namespace
