' Converts user-authentication track data from the v3.1 object model into the v6.12 one.
' CreateCollection builds a new destination collection with one converted entry per source entry.
' MoveCollection instead overwrites existing destination entries whose edit flag marks them as
' free slots, scanning from a given index. Both hand each entry to ConvertItem, which fills a
' v6.12 track and calls ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter for its
' parts. Each helper creates its destination object when given Nothing and otherwise writes into
' the object passed in, returning that object.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V31toV612.Common

Namespace V31toV612.UserAuth
	''' <summary>
	''' Holds only Shared functions and no fields, so nothing is kept between calls and no instance
	''' is needed.
	''' </summary>
	Public Class CTrack
		''' <summary>
		''' CTrackInfoコレクションクラスの作成
		''' </summary>
		''' <param name="sourceList">コピー元(CTrackInfoコレクション)</param>
		''' <returns>コピー先(CTrackInfoコレクション)</returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection) _
		 As bt.psa.v4.DataObjectV612.Device.UserAuth.CTrackInfoCollection
			' An empty sourceList yields an empty collection, but sourceList itself must not be
			' Nothing or the For Each fails.
			Dim destList As New bt.psa.v4.DataObjectV612.Device.UserAuth.CTrackInfoCollection
			Dim sourceItem As bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo
			For Each sourceItem In sourceList

				' Passing Nothing as dest makes ConvertItem allocate a fresh item; a Nothing
				' source entry comes back as Nothing and is passed to Add as such.
				destList.Add(ConvertItem(sourceItem, Nothing))

			Next

			Return destList
		End Function

		''' <summary>
		''' CTrackInfoコレクションクラスの移送
		''' </summary>
		''' <param name="sourceList">コピー元(CTrackInfoコレクション)</param>
		''' <param name="destList">コピー先(CTrackInfoコレクション)</param>
		''' <param name="intStartIndex">移送開始位置インデックス</param>
		''' <returns>移送数</returns>
		''' <remarks>全アイテムが移送条件未満の場合は0を返す</remarks>
		Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection, ByRef destList As bt.psa.v4.DataObjectV612.Device.UserAuth.CTrackInfoCollection _
		 , ByVal intStartIndex As Integer) As Integer
			Dim i As Integer
			' destIndexs collects the positions of free destination slots, editIndex counts them,
			' and movecount counts how many source entries have been written into them.
			Dim destIndexs() As Integer = Nothing
			Dim editIndex As Integer = 0
			Dim movecount As Integer = 0
			Dim sourceItem As bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo

			' When intStartIndex is not below the destination count, no slot is scanned and the
			' function returns 0.
			With destList
				'開始インデックス未満のArray数が総数より小さい時
				If intStartIndex < .Count Then
					'編集フラグ条件に当てはまるインデックスを控える
					For i = intStartIndex To .Count - 1
						' Only items flagged Appended or Registered in the v6.12 enumeration count
						' as free slots; items with any other flag are left untouched.
						Select Case .Item(i).EditFlag
							' Each hit grows destIndexs by one element, so after the scan it holds
							' editIndex positions in ascending order.
							Case EEditFlag.Appended
								'カウントした数のインデックスを移送元に渡す(配列数調整)
								ReDim Preserve destIndexs(editIndex)
								destIndexs(editIndex) = i
								editIndex += 1
							Case EEditFlag.Registered
								'カウントした数のインデックスを移送元に渡す(配列数調整)
								ReDim Preserve destIndexs(editIndex)
								destIndexs(editIndex) = i
								editIndex += 1
						End Select
					Next
					' Example: with intStartIndex 2 and destination flags from index 2 of
					' Appended, None, Registered, destIndexs is {2, 4}. Three matching source
					' entries then fill items 2 and 4, the third triggers Exit For, and 2 is
					' returned.
					If editIndex > 0 Then
						' Source entries flagged None, Update or Delete fill the free slots in
						' order; entries with other flags are skipped and take no slot. Once the free
						' slots are used up, the remaining entries are not moved.
						For Each sourceItem In sourceList
							' The v3.1 flags that qualify here are Registered, Modified and
							' Deleted.
							Select Case sourceItem.EditFlag
								Case bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered, _
								 bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified, _
								 bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted

									If movecount >= editIndex Then Exit For
									' The existing destination object is filled in place and the
									' return value is not needed. Its TrackSetting is replaced by
									' a new object, while its TrackCounter is kept when the source
									' has none.
									ConvertItem(sourceItem, .Item(destIndexs(movecount)))
									movecount += 1
							End Select

						Next
					End If
				End If
			End With

			' The result is at most editIndex and 0 when no free slot was found.
			Return movecount
		End Function


		''' <summary>
		''' 1オブジェクトのコピー(CTrackInfo)
		''' </summary>
		''' <param name="source">コピー元(CTrackInfo)</param>
		''' <param name="dest">コピー先(CTrackInfo)</param>
		''' <returns>コピー後オブジェクト(CTrackInfo)</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo _
		 , ByVal dest As bt.psa.v4.DataObjectV612.Device.UserAuth.CTrackInfo) As bt.psa.v4.DataObjectV612.Device.UserAuth.CTrackInfo

			' A Nothing source returns Nothing without creating or changing dest.
			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New bt.psa.v4.DataObjectV612.Device.UserAuth.CTrackInfo
			End If
			Dim i As Integer

			' TrackSetting is always rebuilt as a new object rather than written into dest's
			' current one.
			With dest
				'TrackSetting
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

				'TrackCounter
				If (source.TrackCounter IsNot Nothing) Then
					' Only reached when the source has a TrackCounter; otherwise dest keeps
					' whatever TrackCounter it already had.
					.TrackCounter = New bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						'TypeCounter
						'----
						'----TotalCounterList
						'--------
						i = 0
						' Each counter list is replaced by a new collection and filled in source
						' order. All five source lists must be non-Nothing, because their Count is
						' read without a check.
						.TotalCounterList = New bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
						Next
						'--------
						'----
						'----CopyCounterList
						'--------
						.CopyCounterList = New bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
						Next
						'--------
						'----
						'----PrintCounterList
						'--------
						.PrintCounterList = New bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
						Next
						'--------
						'----
						'----ScanFaxCounterList
						'--------
						.ScanFaxCounterList = New bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
						Next
						'--------
						'----

						'SizeCounter
						'----
						'----TotalSizeCounterList
						'--------
						.TotalSizeCounterList = New bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
						For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
						Next
						'--------
						'----

					End With
				End If

				'EditFlag
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)

				'IsExecuteCounterClear
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With

			' The same object that was passed in, or the newly created one, is returned.
			Return dest
		End Function

		''' <summary>
		''' 1オブジェクトのコピー(CTrackSetting)
		''' </summary>
		''' <param name="source">コピー元(CTrackSetting)</param>
		''' <param name="dest">コピー先(CTrackSetting)</param>
		''' <returns>コピー後オブジェクト(CTrackSetting)</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTrackSetting(ByVal source As bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTrackSetting) As bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTrackSetting

			' Unlike ConvertItem, there is no Nothing check on source here, so source and its
			' TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit parts must all exist.
			If dest Is Nothing Then
				dest = New bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
			End If

			' The nested With blocks write into the sub-objects dest already holds and do not
			' create new ones, so those sub-objects must exist before this point.
			With dest
				'TrackID
				.TrackID = source.TrackID

				'TrackType
				.TrackType = source.TrackType

				'TrackName
				.TrackName = source.TrackName

				'TrackInfo
				.TrackInfo = source.TrackInfo

				'EnableTrackPassword
				.EnableTrackPassword = source.EnableTrackPassword

				'TrackPassword
				.TrackPassword = source.TrackPassword

				'TotalPrint
				With .TotalPrint
					'Limit
					.Limit = source.TotalPrint.Limit

					'IsLimitOn
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With

				'BwPrint
				With .BwPrint
					'IsLimitOn
					.IsLimitOn = source.BwPrint.IsLimitOn

					'IsPrint
					.IsPrint = source.BwPrint.IsPrint

					'Limit
					.Limit = source.BwPrint.Limit
				End With

				'ColorPrint
				With .ColorPrint
					'IsLimitOn
					.IsLimitOn = source.ColorPrint.IsLimitOn

					'IsPrint
					.IsPrint = source.ColorPrint.IsPrint

					'Limit
					.Limit = source.ColorPrint.Limit

				End With

				'ColorSend
				With .ColorSend
					'IsSend
					.IsSend = source.ColorSend.IsSend
				End With

				'BoxNumberLimit
				With .BoxNumberLimit
					'IsLimitOn
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn

					'Limit
					.Limit = source.BoxNumberLimit.Limit

					'LimitOn
					.LimitOn = source.BoxNumberLimit.LimitOn

					'LimitValue
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With

				' The three function limits always get the same value, and a colour print
				' permission alone decides "All". For example, ColorPrint.IsPrint True with
				' BwPrint.IsPrint False gives "All", False with True gives "BlackOnly", and False
				' with False gives "Off".
				With .FunctionLimit
					'EnableCopy2
					'EnablePrint2
					'EnablePrintSend2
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

					'EnableFaxSend2
					'EnableScan2
					If source.ColorSend.IsSend = True Then
						' Fax send and scan are never set to "Off": without colour send permission
						' they fall back to "BlackOnly".
						.EnableFaxSend2 = "All"
						.EnableScan2 = "All"
					Else
						.EnableFaxSend2 = "BlackOnly"
						.EnableScan2 = "BlackOnly"
					End If
				End With

				'CopyCustomPattern
				With .CopyCustomPattern
					' Custom patterns are always disabled, whatever the source holds.
					.IsEnable = False
				End With

				'ScanCustomPattern
				With .ScanCustomPattern
					.IsEnable = False
				End With

			End With

			Return dest
		End Function

		''' <summary>
		''' 1オブジェクトのコピー(CTypeCounter)
		''' </summary>
		''' <param name="source">コピー元(CTypeCounter)</param>
		''' <param name="dest">コピー先(CTypeCounter)</param>
		''' <returns>コピー後オブジェクト(CTypeCounter)</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter

			' Because dest is ByRef, a caller passing a variable that holds Nothing gets the new
			' object back in that variable as well as in the return value. Source must not be
			' Nothing.
			If dest Is Nothing Then
				dest = New bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
			End If

			With dest
				'CounterType
				.CounterType = source.CounterType

				'Count
				.Count = source.Count
			End With

			Return dest
		End Function

		''' <summary>
		''' 1オブジェクトのコピー(CSizeCounter)
		''' </summary>
		''' <param name="source">コピー元(CSizeCounter)</param>
		''' <param name="dest">コピー先(CSizeCounter)</param>
		''' <returns>コピー後オブジェクト(CSizeCounter)</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter

			' Works like ConvertTypeCounter, copying the size code and count into the given or
			' newly created object.
			If dest Is Nothing Then
				dest = New bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
			End If

			With dest
				'SizeCode
				.SizeCode = source.SizeCode

				'Count
				.Count = source.Count
			End With

			Return dest
		End Function
	End Class
End Namespace
