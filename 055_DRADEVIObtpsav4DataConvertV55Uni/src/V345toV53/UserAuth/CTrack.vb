' Converts user-authentication track records from the V345 data objects into the V53 ones.
' CreateCollection builds a new list, while MoveCollection writes source items over existing
' destination rows that are flagged for update. Both go through ConvertItem, which rebuilds the
' track setting through ConvertTrackSetting and the counter lists through ConvertTypeCounter and
' ConvertSizeCounter. The IsMonochrome flag is passed down the chain and only decides the
' function-limit strings in ConvertTrackSetting.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth

Namespace V345toV53.UserAuth

	Public Class CTrack

		''' <summary>
		''' Converts each source item into a fresh CTrackInfo, keeping count and order. A Nothing
		''' source item adds a Nothing entry, and an empty source gives an empty list.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As CTrackInfoCollection

			Dim destList As New CTrackInfoCollection
			For Each sourceItem As DataObjectV345.Device.UserAuth.CTrackInfo In sourceList
				destList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
			Next

			Return destList

		End Function

		''' <summary>
		''' Returns how many source items were written. For example, with five rows, a start index
		''' of 2 and rows 2 and 4 flagged Modified or Appended, UpdateIndex becomes {2, 4}. The
		''' first two qualifying source items then fill rows 2 and 4, and the function returns 2.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

			Dim i As Integer
			Dim intCnt As Integer = 0
			Dim intCntSource As Integer = 0
			' Grows by one element per qualifying row through ReDim Preserve. It stays Nothing
			' when no row qualifies, which the intCnt check below handles before any use.
			Dim UpdateIndex() As Integer = Nothing

			With destList
				' Returns 0 when the start index is past the last row.
				If intStartIndex >= .Count Then
					Return intCntSource
				End If

                'Šù‘¶ƒf[ƒ^XV‚ÆV‹Kmf‚ÌInde‚ð”‚¦‚é
				For i = intStartIndex To .Count - 1
					Select Case .Item(i).EditFlag
						Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
							ReDim Preserve UpdateIndex(intCnt)
							UpdateIndex(intCnt) = i
							intCnt = intCnt + 1
					End Select
				Next

                'XV‹Kmf‚ª‚È‚¯‚ê‚Î‰½‚à’Ç‰Á‚µ‚È‚¢
				If intCnt <= 0 Then
					Return intCntSource
				End If

                '“]‘—‚Æ“]‘—æİ’è‚ÌXV
				For Each sourceItem As DataObjectV345.Device.UserAuth.CTrackInfo In sourceList
					' Source items with any other flag are skipped and use up no destination slot.
					Select Case sourceItem.EditFlag
						Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
							' The n-th qualifying source item overwrites the n-th collected slot;
							' qualifying source items beyond the slots are left out.
							If intCntSource >= intCnt Then Exit For
							' The destination row is passed as dest, so it is filled in place and
							' the return value is not needed.
							ConvertItem(sourceItem, .Item(UpdateIndex(intCntSource)), IsMonochrome)
							intCntSource = intCntSource + 1
						Case Else
					End Select
				Next
			End With

			Return intCntSource

		End Function

		''' <summary>
		''' Returns Nothing for a Nothing source and creates the destination when dest is Nothing.
		''' TrackSetting is always replaced by a new object. TrackCounter is replaced only when the
		''' source has one; otherwise dest keeps whatever counter it already held.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CTrackInfo, _
										   ByVal dest As CTrackInfo, ByVal IsMonochrome As Boolean) As CTrackInfo

			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New CTrackInfo
			End If

			With dest
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
				If source.TrackCounter IsNot Nothing Then
					.TrackCounter = New CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType
						Dim intCnt As Integer
						'TotalCounterListQ
						.TotalCounterList = New CTypeCounterCollection
						For intCnt = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intCnt), Nothing))
						Next intCnt
						'CopyCounterListQ
						.CopyCounterList = New CTypeCounterCollection
						For intCnt = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCnt), Nothing))
						Next intCnt
						'PrintCounterListQ
						.PrintCounterList = New CTypeCounterCollection
						For intCnt = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intCnt), Nothing))
						Next intCnt
						'ScanFaxCounterListQ
						.ScanFaxCounterList = New CTypeCounterCollection
						For intCnt = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intCnt), Nothing))
						Next intCnt
						'TotalSizeCounterListQ
						.TotalSizeCounterList = New CSizeCounterCollection
						For intCnt = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intCnt), Nothing))
						Next intCnt
					End With
				End If

				' The V345 edit flag is translated through GetEditFlag rather than assigned
				' directly.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest

		End Function

		''' <summary>
		''' Creates dest when it is Nothing. Source and its TotalPrint, BwPrint, ColorPrint,
		''' ColorSend and BoxNumberLimit parts are read without Nothing checks, so they must be set.
		''' Identity, password and limit fields are copied one to one.
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting, ByVal IsMonochrome As Boolean) As CTrackSetting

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
					'9620‚ÌŒÝŠ·«‚Ì‚½‚ß2•¶‚ÅÝ’è
					If Not IsMonochrome Then
						'ƒJƒ‰[’vül‚Ì•ÏŠ·
						If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
							'¡‚Ü‚Å–³ŠÖŒW‚Å“®ì‚Ä‚¢‚½ê‡‚Í‘S‚Ä‚Â‚ÌİíX‚ÌŒ‹‰Ê‚Å‡‚í‚¹‚Ä‚¢‚½‚½‚ßARGBmFKBİ’è‰Â
							.EnableCopy2 = "All"
							.EnableScan2 = "All"
							.EnablePrint2 = "All"
						ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint Then
							.EnableCopy2 = "BlackOnly"
							.EnableScan2 = "BlackOnly"
							.EnablePrint2 = "BlackOnly"
						ElseIf source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False Then
							'”ÍˆÍ‚Ìˆá‚¢‚É‚æ‚é“à•”ˆ—‚Ì“®‚«‚É‘Î‰‚³‚¹‚é
							.EnableCopy2 = "All"
							.EnableScan2 = "All"
							.EnablePrint2 = "All"
						Else
							.EnableCopy2 = "Off"
							.EnableScan2 = "Off"
							.EnablePrint2 = "Off"
						End If

                        'ƒJƒ‰[‘—MŒ ŒÀˆø‚«Œp‚®iƒJƒ‰[Validê‡‚ÍŒŠ·«‚̈×AŒŠ·«‚ª–³‚¢ê‡‚ÍBW‚ðOn‚É–ß‚·j
						If source.ColorSend.IsSend Then
							.EnableFaxSend2 = "All"
							.EnablePrintSend2 = "All"
						Else
							.EnableFaxSend2 = "BlackOnly"
							.EnablePrintSend2 = "BlackOnly"
						End If

					Else
						'ƒ‚ƒmƒNƒ‚Ì‚Æ‚«‚Í‘—MˆÈŠO‚ÍKBƒI[ƒvƒ“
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

				'v5.3 IS³®inmºİ’èAstŽÀs‚Ì®“`Û‹pŽía‚TL‚˜jB
				'                      ‚±‚±‚ÌƒŒƒCƒ„[‚Åİ’è‚·‚é‚×‚«‚Å‚Í‚È‚¢‚ª‚±‚¿‚ç‚Ígƒf`Ç‰Á“®ìB
				'•ÏŠ·í¬‚É‰e‹¿‚ðˆïž‚·‚éê‡‚É‚Ígƒf`ÊmöČB
				'•ÏŠ·‚Í‘Ã“K‚ÉíŽ~‚·‚éB
				.CopyCustomPattern.IsEnable = False
				.ScanCustomPattern.IsEnable = False

			End With

			Return dest

		End Function


		''' <summary>
		''' Copies counter type and count, creating dest when it is Nothing.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter,
												  ByRef dest As CTypeCounter) As CTypeCounter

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
		''' Copies size code and count, creating dest when it is Nothing.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter,
												  ByRef dest As CSizeCounter) As CSizeCounter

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
