' Converts user-authentication track data from V50 data objects into V40 data objects.
' CreateCollection builds a new V40 collection with one converted item per V50 item.
' MoveCollection instead overwrites existing V40 items flagged Deleted or Modified, pairing them
' in order with V50 items flagged Registered, Modified or Deleted. Both go through ConvertItem,
' which hands the settings to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. Each converter fills the destination it is given, or creates one when passed
' Nothing.
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV40.Common

Namespace V50toV40.UserAuth
	''' <summary>
	''' CTrackクラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CTrack

		''' <summary>CTrackInfoCollectionの新規作成</summary>
		''' <param name="sourceList">変換元CTrackInfoCollection</param>
		''' <returns>変換先CTrackInfoCollection</returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection) As DataObjectV40.Device.UserAuth.CTrackInfoCollection

			Dim retval As New DataObjectV40.Device.UserAuth.CTrackInfoCollection
			For Each sourceElement As DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
				' Passing Nothing makes ConvertItem create a new V40 item; a Nothing source
				' element yields Nothing, which is added as is.
				retval.Add(CTrack.ConvertItem(sourceElement, Nothing))
			Next
			Return retval
		End Function

		''' <summary>CTrackInfoCollectionの移送(新規アイテムの追加は行わない)</summary>
		''' <param name="sourceList">変換元CTrackInfoCollection</param>
		''' <param name="destList">変換先CTrackInfoCollection</param>
		''' <param name="intStartIndex">移送開始位置</param>
		''' <returns>処理件数</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV40.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

			' idx walks destList, while index counts the destination positions collected so far
			' and is the length of editList.
			Dim idx, index As Integer
			Dim editList() As Integer = Nothing

			index = 0
			Dim moveCount As Integer = 0
			With destList
				' When intStartIndex is past the last destination index, nothing is touched and 0
				' is returned.
				If intStartIndex <= .Count - 1 Then
					'新規アイテムは追加しない
					For idx = intStartIndex To .Count - 1
						'編集されていないか／異なる場合は処理を行わない
						Select Case .Item(idx).EditFlag
							' These empty branches fall out of the Select to the recording step
							' below; any other flag skips this position.
							Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted    'Delete
							Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified    'Update
							Case Else
								Continue For
						End Select

						' editList grows by one for each match. For example, destination flags
						' [Modified, other, Deleted] with start 0 give editList = {0, 2} and index
						' = 2.
						ReDim Preserve editList(index)
						editList(index) = idx
						index += 1
					Next

					'新規アイテムは追加しない
					If 0 < index Then
						For Each sourceElement As DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
							' Stops once every collected slot has been filled, so extra qualifying
							' source items are ignored. If there are fewer of them, the remaining
							' slots keep their old contents.
							If index <= moveCount Then Exit For
							Select Case sourceElement.EditFlag
								Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
									' The n-th qualifying source item overwrites the n-th
									' collected destination position, matched by order alone. The
									' existing V40 object is modified in place.
									CTrack.ConvertItem(sourceElement, .Item(editList(moveCount)))
									moveCount += 1
							End Select
						Next
					End If
				End If
			End With

			' The number of destination items overwritten, never more than index.
			MoveCollection = moveCount
		End Function

		''' <summary>CTrackInfoの新規作成</summary>
		''' <param name="source">変換元CTrackInfo</param>
		''' <param name="dest">変換先CTrackInfo</param>
		''' <returns>変換先CTrackInfo</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV40.Device.UserAuth.CTrackInfo) As DataObjectV40.Device.UserAuth.CTrackInfo

			' A Nothing source returns Nothing without creating or changing any destination.
			If source Is Nothing Then Return Nothing
			If dest Is Nothing Then
				dest = New DataObjectV40.Device.UserAuth.CTrackInfo
			End If
			With dest
				' Because Nothing is passed, TrackSetting is always replaced by a new V40 object,
				' even when dest is an existing item.
				.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)

				' When the source has no counter, a reused dest keeps its previous TrackCounter.
				If source.TrackCounter IsNot Nothing Then
					.TrackCounter = New DataObjectV40.Device.UserAuth.Parameter.CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						Dim lngCounter As Integer = 0

						' Each counter list is rebuilt from empty, so reusing dest does not
						' accumulate entries from earlier conversions.
						.TotalCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
						For lngCounter = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(lngCounter), Nothing))
						Next

						.CopyCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
						For lngCounter = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(lngCounter), Nothing))
						Next

						.PrintCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
						For lngCounter = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(lngCounter), Nothing))
						Next

						.ScanFaxCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
						For lngCounter = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(lngCounter), Nothing))
						Next

						.TotalSizeCounterList = New DataObjectV40.Device.UserAuth.Parameter.CSizeCounterCollection
						For lngCounter = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(lngCounter), Nothing))
						Next
					End With
				End If

				'編集フラグの変換
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)

				'カウントクリア実行フラグの設定
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With

			ConvertItem = dest
		End Function

		''' <summary>CTrackSettingの新規作成</summary>
		''' <param name="source">変換元CTrackSetting</param>
		''' <param name="dest">変換先CTrackSetting</param>
		''' <returns>変換先CTrackSetting</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting
			' dest is ByRef, so a newly created object also replaces the caller's variable.
			If dest Is Nothing Then
				dest = New DataObjectV40.Device.UserAuth.Parameter.CTrackSetting
			End If
			With dest
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword

				'トータルプリント
				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With
				'白黒プリント
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With
				'カラープリント
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With
				'カラー送信
				With .ColorSend
					.IsSend = source.ColorSend.IsSend
				End With
				'ボックス数
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With

				' The IsPrint values copied above are overwritten here according to FunctionLimit.
				' "All" in any of the three fields is checked first. For example, EnableCopy2 =
				' "BlackOnly" with EnablePrint2 = "All" sets both flags True. "BlackOnly" without
				' any "All" allows only black-and-white printing. A field holding Nothing matches
				' neither string.
				With source.FunctionLimit
					If "All".Equals(.EnableCopy2) OrElse _
						"All".Equals(.EnableScan2) OrElse _
						"All".Equals(.EnablePrint2) Then
						dest.ColorPrint.IsPrint = True
						dest.BwPrint.IsPrint = True
					ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse _
						"BlackOnly".Equals(.EnableScan2) OrElse _
						"BlackOnly".Equals(.EnablePrint2) Then
						dest.ColorPrint.IsPrint = False
						dest.BwPrint.IsPrint = True
					Else
						dest.ColorPrint.IsPrint = False
						dest.BwPrint.IsPrint = False
					End If

					' The ColorSend.IsSend value copied earlier is likewise overwritten. It is
					' True only when fax send or print send is "All".
					If "All".Equals(.EnableFaxSend2) OrElse _
						"All".Equals(.EnablePrintSend2) Then
						dest.ColorSend.IsSend = True
					Else
						dest.ColorSend.IsSend = False
					End If
				End With

			End With

			ConvertTrackSetting = dest
		End Function

		''' <summary>CTypeCounterの新規作成</summary>
		''' <param name="source">変換元CTypeCounter</param>
		''' <param name="dest">変換先CTypeCounter</param>
		''' <returns>変換先CTypeCounter</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter

			' Same pattern as the other converters: fill the given destination, or create one and
			' hand it back through the ByRef parameter.
			If dest Is Nothing Then
				dest = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
			End If
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			ConvertTypeCounter = dest
		End Function

		''' <summary>CSizeCounterの新規作成</summary>
		''' <param name="source">変換元CSizeCounter</param>
		''' <param name="dest">変換先CSizeCounter</param>
		''' <returns>変換先CSizeCounter</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter

			' Creates the destination only when none is supplied; the size code and count are then
			' copied onto it.
			If dest Is Nothing Then
				dest = New DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
			End If
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			ConvertSizeCounter = dest
		End Function

	End Class
End Namespace
