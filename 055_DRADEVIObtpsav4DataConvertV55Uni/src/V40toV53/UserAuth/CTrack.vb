' Converts V40 user-auth track data into the matching V53 objects. CreateCollection builds a new
' V53 collection, while MoveCollection overwrites chosen entries of an existing one. Both pass
' each item through ConvertItem. ConvertItem hands the settings to ConvertTrackSetting and every
' counter list to ConvertTypeCounter or ConvertSizeCounter. All members are Shared and keep no
' state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V40toV53.Common.CCommon

Namespace V40toV53.UserAuth

	''' <summary>
	''' v4_CTrackV40→v4_CTrackV53変換クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CTrack

#Region "Collection変換メソッド"

		''' <summary>
		''' CollectionBase作成
		''' </summary>
		''' <param name="sourceList">変換元オブジェクト</param>
		''' <returns>変換結果オブジェクト</returns>
		''' <remarks></remarks>
		Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection

			' Each source item becomes a fresh V53 object because Nothing is passed as the
			' destination. Source order is kept, and an empty source yields an empty collection.
			Dim destList As New CTrackInfoCollection()
			Dim sourceItem As DataObjectV40.Device.UserAuth.CTrackInfo

			For Each sourceItem In sourceList
				destList.Add(ConvertItem(sourceItem, Nothing))
			Next

			Return destList

		End Function

		''' <summary>
		''' CollectionBase移送（ユーザー認証制限）
		''' </summary>
		''' <param name="sourceList">変換元オブジェクト</param>
		''' <param name="destList">変換先オブジェクト</param>
		''' <returns>移送件数</returns>
		''' <remarks></remarks>
		Public Overloads Shared Function MoveCollection( _
			ByVal sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection, _
			ByRef destList As CTrackInfoCollection, _
			ByVal intStartIndex As Integer) As Integer
			Dim i As Integer
			Dim intMax As Integer
			' Grows one slot per match and holds the destination indexes that will receive source
			' data; it stays Nothing when no entry qualifies.
			Dim intGetIndex As Integer() = Nothing
			Dim intCnt As Integer = 0
			Dim intMoveCount As Integer = 0
			Dim sourceItem As DataObjectV40.Device.UserAuth.CTrackInfo
			With destList

				' 先頭画面位置以降の登録済みデータの位置を保持
				If intStartIndex <= .Count - 1 Then
					For intIdx As Integer = intStartIndex To .Count - 1
						Select Case .Item(intIdx).EditFlag

							Case EEditFlag.Appended, EEditFlag.Modified

								' Preserve keeps the indexes already stored while the array is
								' enlarged by one.
								ReDim Preserve intGetIndex(intCnt)
								intGetIndex(intCnt) = intIdx
								intCnt += 1

						End Select

					Next
				End If

				' 登録済みがある場合、データ移送
				If intCnt > 0 Then
					' Source items flagged Registered, Appended or Modified fill the collected
					' slots in order, and items with any other flag are skipped. For example, with
					' slots at 3 and 5 and source flags Registered, another flag, Modified,
					' Appended, the first item goes to slot 3 and the third to slot 5. The fourth
					' item then meets the full-slot check and the loop ends.
					For Each sourceItem In sourceList

						Select Case sourceItem.EditFlag

							Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
								DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, _
								DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified

								If intMoveCount >= intCnt Then Exit For
								' The existing destination item is passed in and written into, so
								' the return value is not needed here.
								ConvertItem(sourceItem, .Item(intGetIndex(intMoveCount)))
								intMoveCount += 1

						End Select

					Next
				End If

			End With

			' The number of slots actually overwritten, never more than the number of qualifying
			' destination entries.
			Return intMoveCount

		End Function

#End Region

#Region "Item変換メソッド"

		''' <summary>
		''' Itemオブジェクト変換(V40→V53)
		''' </summary>
		''' <param name="source">変換元オブジェクト</param>
		''' <param name="dest">変換先オブジェクト</param>
		''' <returns>変換結果オブジェクト</returns>
		''' <remarks>trackIDまでの設定。</remarks>
		Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CTrackInfo _
													 , ByVal dest As CTrackInfo) As CTrackInfo
			' A Nothing source returns Nothing without touching dest. A Nothing dest is replaced
			' by a new object.
			If source Is Nothing Then Return Nothing
			If dest Is Nothing Then dest = New CTrackInfo()
			Dim i As Integer

			With dest
				'**基本設定**
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
				'**カウンタ情報**
				If Not (source.TrackCounter Is Nothing) Then
					.TrackCounter = New CTrackCounter()
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType
						i = 0
						'-total-
						.TotalCounterList = New CTypeCounterCollection()
						For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
						Next
						'-copy-
						.CopyCounterList = New CTypeCounterCollection()
						For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
						Next
						'-print-
						.PrintCounterList = New CTypeCounterCollection()
						For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
						Next
						'-scan-
						.ScanFaxCounterList = New CTypeCounterCollection()
						For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
						Next
						.TotalSizeCounterList = New CSizeCounterCollection()
						For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
						Next
					End With
				End If

				'**連携**
				.EditFlag = GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With

			Return dest

		End Function

#End Region

#Region "UserAuth.Parameter変換メソッド"

		''' <summary>
		''' CTrackSettingオブジェクト変換(V40→V53)
		''' </summary>
		''' <param name="source">変換元オブジェクト</param>
		''' <param name="dest">変換先オブジェクト</param>
		''' <returns>変換結果オブジェクト</returns>
		''' <remarks></remarks>
		Public Overloads Shared Function ConvertTrackSetting(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting _
														  , ByRef dest As CTrackSetting) As CTrackSetting
			' Source is not checked for Nothing. The nested groups of dest, such as TotalPrint,
			' are written into, not replaced. Because dest is ByRef, a newly created object also
			' reaches the caller.
			If dest Is Nothing Then dest = New CTrackSetting()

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
				'v5.3以降対応
				With .FunctionLimit
					' Any colour print permission gives "All", even without black-and-white
					' permission. Black-and-white alone gives "BlackOnly", and neither gives
					' "Off". For example, ColorPrint.IsPrint True with BwPrint.IsPrint False sets
					' all three to "All".
					If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
						.EnableCopy2 = "All"
						.EnablePrintSend2 = "All"
						.EnablePrint2 = "All"
					ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
						.EnableCopy2 = "BlackOnly"
						.EnablePrintSend2 = "BlackOnly"
						.EnablePrint2 = "BlackOnly"
					ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
						.EnableCopy2 = "All"
						.EnablePrintSend2 = "All"
						.EnablePrint2 = "All"
					Else
						.EnableCopy2 = "Off"
						.EnablePrintSend2 = "Off"
						.EnablePrint2 = "Off"
					End If
					' Fax send and scan never become "Off". Without colour send they fall back to
					' "BlackOnly".
					If source.ColorSend.IsSend Then
						.EnableFaxSend2 = "All"
						.EnableScan2 = "All"
					Else
						.EnableFaxSend2 = "BlackOnly"
						.EnableScan2 = "BlackOnly"
					End If
				End With
				' No source field is read for the copy and scan custom patterns, so both are
				' always disabled.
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
		''' CTypeCounterオブジェクト変換(V40→V53)
		''' </summary>
		''' <param name="source">変換元オブジェクト</param>
		''' <param name="dest">変換先オブジェクト</param>
		''' <returns>変換結果オブジェクト</returns>
		''' <remarks></remarks>
		Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter _
														 , ByRef dest As Parameter.CTypeCounter) As Parameter.CTypeCounter
			' Only the counter type and count are copied. A Nothing dest is replaced by a new
			' object, which the caller also sees through ByRef.
			If dest Is Nothing Then dest = New Parameter.CTypeCounter()

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest

		End Function

		''' <summary>
		''' CSizeCounterオブジェクト変換(V40→V53)
		''' </summary>
		''' <param name="source">変換元オブジェクト</param>
		''' <param name="dest">変換先オブジェクト</param>
		''' <returns>変換結果オブジェクト</returns>
		''' <remarks></remarks>
		Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter _
														 , ByRef dest As Parameter.CSizeCounter) As Parameter.CSizeCounter
			' Copies the size code and count in the same way, creating the destination when it is
			' Nothing.
			If dest Is Nothing Then dest = New Parameter.CSizeCounter()

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest

		End Function

#End Region

	End Class

End Namespace
