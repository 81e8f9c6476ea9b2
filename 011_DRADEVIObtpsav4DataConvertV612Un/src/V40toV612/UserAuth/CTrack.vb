' Converts user-auth tracking records from the V40 data objects into the V612 data objects, field
' by field. CreateCollection builds a new list, and MoveCollection writes converted items into
' existing destination entries from a start index onward. Both hand each item to ConvertItem.
' ConvertItem calls ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter for the nested
' parts. The class holds no fields, so no state is shared between calls.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V40toV612.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV40
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter




Namespace V40toV612.UserAuth

	Public Class CTrack

#Region "CTrackInfoCollection"
		''' --------------------------------------------------------------------------------
		''' <summary>
		'''     CTrackInfoCollection情報を作成する
		''' </summary>
		''' <param name="sourceList">データ移行元のCTrackInfoCollection</param>
		''' <returns>CTrackInfoCollection</returns>
		''' --------------------------------------------------------------------------------
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection

			' Every source item becomes a new V612 object, so an empty source gives an empty list.
			' A Nothing sourceList fails in the For Each.
			Dim destList As New CTrackInfoCollection
			Dim itemSource As DataObjectV40.Device.UserAuth.CTrackInfo

			For Each itemSource In sourceList
				' Passing Nothing as dest makes ConvertItem create a new CTrackInfo. A Nothing
				' source item adds a Nothing entry.
				destList.Add(ConvertItem(itemSource, Nothing))
			Next

			Return destList

		End Function

		''' --------------------------------------------------------------------------------
		''' <summary>
		'''     CTrackInfoCollection情報を設定する
		''' </summary>
		''' <param name="sourceList">データ移行元のCTrackInfoCollection</param>
		''' <param name="destList">  データ移行先のCTrackInfoCollection</param>
		''' <param name="intStartIndex">開始Index</param>
		''' <returns>変換件数</returns>
		''' <remarks>UpdateCollection(FROM_BASEPOINT→TO_BASEPOINT)</remarks>
		''' --------------------------------------------------------------------------------
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection, _
											  ByRef destList As CTrackInfoCollection, _
											  ByVal intStartIndex As Integer) As Integer

			Dim intLoop As Integer
			' Holds destination positions in ascending order. The i-th eligible source item is
			' later paired with the i-th position held here.
			Dim intEditFlagIndexs() As Integer = Nothing
			Dim intEditFlagCount As Integer = 0
			Dim intIndex As Integer = 0
			Dim collectionDst As CTrackInfoCollection
			Dim item As DataObjectV40.Device.UserAuth.CTrackInfo

			''----------------------------------------------------------------
			''EditFlagをもとに、移行更新を行うためのインデックス配列を作成
			''----------------------------------------------------------------
			collectionDst = destList
			' Indexes are collected only when the start index is within the list.
			' Otherwise the list stays empty, nothing is converted, and 0 is returned.
			If intStartIndex <= (collectionDst.Count - 1) Then
				For intLoop = intStartIndex To collectionDst.Count - 1
					' Only destination entries flagged Appended or Modified become targets. Other
					' entries are left untouched, and so are entries before intStartIndex.
					Select Case collectionDst.Item(intLoop).EditFlag
						Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
							' The array grows by one slot per hit, and Preserve keeps the indexes
							' already stored.
							ReDim Preserve intEditFlagIndexs(intEditFlagCount)
							intEditFlagIndexs(intEditFlagCount) = intLoop
							intEditFlagCount += 1
					End Select
				Next
			End If

			''-------------------------------------------------------------------------
			''EditFlagをもとに、更新対象のみデータ移行(更新分のみならデータ数は同じ
			''-------------------------------------------------------------------------
			If intEditFlagCount > 0 Then
				For Each item In sourceList
					'すべて移行対象データ
					Select Case item.EditFlag
						' Source items with any other flag are skipped and do not use up a target
						' position.
						Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
							' ADD, NONE or UPDATE items beyond the positions collected are
							' not converted. The
							' existing destination object is filled in place, so the return value
							' is not needed.
							If intIndex >= intEditFlagCount Then Exit For
							' Example: destination flags [Registered, Modified, Appended] with
							' start 0 give the indexes [1, 2]. The first two accepted source items
							' fill entries 1 and 2, and 2 is returned.
							ConvertItem(item, collectionDst.Item(intEditFlagIndexs(intIndex)))
							intIndex += 1
					End Select
				Next
			End If

			' Clears only the local reference. The caller's destList is never reassigned, so it
			' still refers to the updated list.
			collectionDst = Nothing

			'ver50の復元時にはIndex番目からListへ追加したため以降、
			'CollectionBaseが追加されたListの1番目にあるオブジェクトを保持しており、
			'上書できないバグが発生したため改修
			Return intIndex

		End Function

#End Region

#Region "CTrackInfo"
		''' --------------------------------------------------------------------------------
		''' <summary>
		'''     CTrackInfo情報を設定する
		''' </summary>
		''' <param name="source">データ移行もとのCTrackInfo</param>
		''' <param name="dest">データ移行先のCTrackInfo</param>
		''' <returns>データ移行先のCTrackInfo</returns>
		''' --------------------------------------------------------------------------------
		Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo


			' A Nothing source gives Nothing back without touching dest.
			If source Is Nothing Then
				Return Nothing
			End If

			' dest is ByVal, so an object created here reaches the caller only through the return
			' value. An object passed in has its fields overwritten in place.
			If dest Is Nothing Then
				dest = New CTrackInfo
			End If

			With dest
				' TrackSetting is always replaced by a new object, so any setting already on dest
				' is discarded, not reused.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

				' When the source has no counter, dest keeps whatever TrackCounter it already had.
				If Not source.TrackCounter Is Nothing Then
					.TrackCounter = New DataObjectV612.Device.UserAuth.Parameter.CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						Dim intLoop As Integer = 0

						' Each of the five counter lists is rebuilt from scratch in source order.
						' The source lists must not be Nothing, because their Count is read
						' directly.
						.TotalCounterList = New CTypeCounterCollection
						For intLoop = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intLoop), Nothing))
						Next

						.CopyCounterList = New CTypeCounterCollection
						For intLoop = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intLoop), Nothing))
						Next


						.PrintCounterList = New CTypeCounterCollection
						For intLoop = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intLoop), Nothing))
						Next


						.ScanFaxCounterList = New CTypeCounterCollection
						For intLoop = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intLoop), Nothing))
						Next


						.TotalSizeCounterList = New CSizeCounterCollection
						For intLoop = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intLoop), Nothing))
						Next

					End With
				End If

				' The V40 and V612 edit-flag enums are separate types, so the value is mapped
				' through CCommon.GetEditFlag rather than copied.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)

				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With


			Return dest

		End Function
#End Region

#Region "CTrackSetting"
		''' --------------------------------------------------------------------------------
		''' <summary>
		'''     CTrackSetting情報を設定する
		''' </summary>
		''' <param name="source">データ移行もとのCTrackSetting</param>
		''' <param name="dest">データ移行先のCTrackSetting</param>
		''' <returns>データ移行先のCTrackSetting</returns>
		''' --------------------------------------------------------------------------------
		Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting, _
												   ByRef dest As CTrackSetting) As CTrackSetting

			' dest is ByRef, so a caller's variable holding Nothing receives the new object.
			' ConvertItem passes the literal Nothing, so it uses only the return value.
			If dest Is Nothing Then
				dest = New CTrackSetting
			End If

			With dest

				' source is not checked for Nothing, so the caller must supply it.
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo

				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword

				' The sub-objects such as TotalPrint, BwPrint and ColorPrint are written into, not
				' created here, so dest must already carry them.
				.TotalPrint.Limit = source.TotalPrint.Limit
				.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn


				.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn
				.BwPrint.IsPrint = source.BwPrint.IsPrint
				.BwPrint.Limit = source.BwPrint.Limit


				.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn
				.ColorPrint.IsPrint = source.ColorPrint.IsPrint
				.ColorPrint.Limit = source.ColorPrint.Limit

				.ColorSend.IsSend = source.ColorSend.IsSend

				' APS不適合項目データ移行護プログラム(開発コード：V41_0034) BEGIN 2014/03/20
				.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn
				.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit


				' APS不適合項目データ移行護プログラム(開発コード：V41_0034) BEGIN 2014/05/22
				.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn
				' Both limit pairs of BoxNumberLimit are copied one to one, with no conversion.
				.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue
				'<<<<<----- 2014/05/22
				'<<<<<----- 2014/03/20

				With .FunctionLimit
					' The colour print flag decides first. If colour is on, copy and print get All
					' whatever the black-and-white flag is. If only black-and-white is on, they
					' get BlackOnly, and with both off they get Off. Example: ColorPrint.IsPrint
					' True and BwPrint.IsPrint False give "All".
					If (source.ColorPrint.IsPrint = True) And _
					   (source.BwPrint.IsPrint = True) Then
						.EnableCopy2 = "All"
						.EnablePrintSend2 = "All"
						.EnablePrint2 = "All"
					ElseIf (source.ColorPrint.IsPrint = False) And _
					   (source.BwPrint.IsPrint = True) Then
						.EnableCopy2 = "BlackOnly"
						.EnablePrintSend2 = "BlackOnly"
						.EnablePrint2 = "BlackOnly"
					ElseIf (source.ColorPrint.IsPrint = True) And _
					   (source.BwPrint.IsPrint = False) Then

						.EnableCopy2 = "All"
						.EnablePrintSend2 = "All"
						.EnablePrint2 = "All"
					Else
						.EnableCopy2 = "Off"
						.EnablePrintSend2 = "Off"
						.EnablePrint2 = "Off"
					End If

					' Fax send and scan get only All or BlackOnly here, never Off.
					If (source.ColorSend.IsSend = True) Then
						.EnableFaxSend2 = "All"
						.EnableScan2 = "All"
					Else
						.EnableFaxSend2 = "BlackOnly"
						.EnableScan2 = "BlackOnly"
					End If
				End With


				With .CopyCustomPattern
					' Both custom patterns are always disabled, whatever the source holds.
					.IsEnable = False
				End With

				With .ScanCustomPattern
					.IsEnable = False
				End With


			End With


			Return dest

		End Function
#End Region

#Region "CTypeCounter"
		''' --------------------------------------------------------------------------------
		''' <summary>
		'''     CTypeCounter情報を設定する
		''' </summary>
		''' <param name="source">データ移行もとのCTypeCounter</param>
		''' <param name="dest">データ移行先のCTypeCounter</param>
		''' <returns>データ移行先のCTypeCounter</returns>
		''' --------------------------------------------------------------------------------
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, _
												  ByRef dest As CTypeCounter) As CTypeCounter

			If dest Is Nothing Then
				dest = New CTypeCounter
			End If

			With dest
				' Only the counter type and count are copied. source must not be Nothing.
				.CounterType = source.CounterType
				.Count = source.Count
			End With


			Return dest

		End Function
#End Region

#Region "CSizeCounter"
		''' --------------------------------------------------------------------------------
		''' <summary>
		'''     CSizeCounter情報を設定する
		''' </summary>
		''' <param name="source">データ移行もとのCSizeCounter</param>
		''' <param name="dest">データ移行先のCSizeCounter</param>
		''' <returns>データ移行先のCSizeCounter</returns>
		''' --------------------------------------------------------------------------------
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, _
												  ByRef dest As CSizeCounter) As CSizeCounter

			If dest Is Nothing Then
				dest = New CSizeCounter
			End If

			With dest
				' Only the size code and count are copied, in the same way as ConvertTypeCounter.
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest

		End Function
#End Region


	End Class

End Namespace
