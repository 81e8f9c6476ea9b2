' Converts V55 user-authentication track records into their V42 form. CreateCollection builds a
' new V42 collection, and MoveCollection writes into existing V42 entries flagged Appended or
' Modified. Both hand each record to ConvertItem. ConvertItem copies the edit flag and
' counter-clear switch, rebuilds the track settings through ConvertTrackSetting, and rebuilds each
' counter list item by item through ConvertTypeCounter and ConvertSizeCounter. The V42 print and
' color-send permissions are finally set from the V55 function-limit strings.
Namespace V55toV42.UserAuth
	''' <summary>
	''' CTrack をコンバートするクラス
	''' </summary>
	Public Class CTrack

		''' <summary>
		''' Unity Data V55 のTrackInfoCollectionオブジェクトの内容を、Unity Data V42のTrackInfoCollectionオブジェクトに設定して返す
		''' </summary>
		''' <param name="sourceList">変換元となるUnity Data v55.Device.UserAuth.TrackInfoCollection オブジェクト</param>
		''' <returns>変換先であるUnity Data v42.Device.UserAuth.TrackInfoCollection オブジェクト</returns>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection
			' Each source item becomes a new V42 object because ConvertItem gets Nothing as its
			' target. A Nothing source item is passed to Add as Nothing, so entries keep the
			' source order.
			Dim vDestList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection
			vDestList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection()
			Dim vSourceItem As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfo
			For Each vSourceItem In sourceList
				vDestList.Add(CTrack.ConvertItem(vSourceItem, Nothing))
			Next
			Return vDestList
		End Function

		''' <summary>
		''' Unity Data V55 のTrackInfoCollectionオブジェクトの内容を、Unity Data V42のTrackInfoCollectionオブジェクトに設定して返す
		''' </summary>
		''' <param name="sourceList">変換元となるUnity Data v55.Device.UserAuth.TrackInfoCollection オブジェクト</param>
		''' <returns>変換先であるUnity Data v42.Device.UserAuth.TrackInfoCollection オブジェクト</returns>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Int32) As Int32
			' Updates destList's existing items in place rather than adding new ones, and returns
			' how many were written. intIndex starts at 0, so the result is 0 when no target index
			' was collected.
			Dim intLoop, intIndex, i As Int32
			Dim intArr As Int32()
			Dim vSourceItem As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfo
			intArr = Nothing
			i = 0
			' 更新対象をカウントする
			With destList
				' Counting runs only when intStartIndex is at or below Count - 1. Otherwise i stays 0
				' and nothing in destList is updated.
				If intStartIndex <= (.Count - 1) Then
					For intLoop = intStartIndex To .Count - 1
						Select Case .Item(intLoop).EditFlag
							Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
								' ReDim Preserve grows the array by one slot per match and keeps
								' the earlier indexes. It ends holding i destination positions in
								' ascending order.
								ReDim Preserve intArr(i)
								intArr(i) = intLoop
								i = i + 1
							Case Else
								'処理不要
						End Select
					Next
				End If
				' 更新対象がある場合、更新処理
				If i > 0 Then
					' Example: with destList flags [Unchanged, Appended, Modified, Appended] and
					' intStartIndex 1, intArr is {1,2,3} and i is 3. If sourceList holds two
					' Appended or Modified items, they fill indexes 1 and 2, index 3 is left as it
					' was, and the method returns 2.
					intIndex = 0
					' Pairs by order: the nth source item flagged Add, Change or AddChange is
					' written into the nth collected destination index. Such items beyond
					' those collected are left out.
					For Each vSourceItem In sourceList
						Select Case vSourceItem.EditFlag
							Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
								' Stops once every collected destination slot is filled, which
								' keeps intArr(intIndex) within bounds.
								If intIndex >= i Then Exit For
								' The return value is ignored because ConvertItem writes into the
								' existing destination object it is given.
								CTrack.ConvertItem(vSourceItem, .Item(intArr(intIndex)))
								intIndex = intIndex + 1
							Case Else
								'DO NOTHING
						End Select
					Next
				End If
			End With
			Return intIndex
		End Function

		''' <summary>
		''' Unity Data V55 のTrackInfoオブジェクトの内容を、Unity Data V42のTrackInfoオブジェクトに設定して返す
		''' </summary>
		''' <param name="source">変換元となるUnity Data v55.Device.UserAuth.TrackInfo オブジェクト</param>
		''' <param name="dest">変換先であるUnity Data v42.Device.UserAuth.TrackInfo オブジェクト</param>
		''' <returns>変換先であるUnity Data v42.Device.UserAuth.TrackInfo オブジェクト</returns>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo
			' A Nothing source returns Nothing before anything is created. When dest is given, it
			' is overwritten and returned; otherwise a new object is filled and returned.
			Dim intLoop As Int32

			If (source Is Nothing) Then
				Return Nothing
			End If
			If (dest Is Nothing) Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo()
			End If

			With dest
				' Nothing is passed, so TrackSetting is always replaced by a new object, even when
				' dest already held one.
				.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)
				' Without a source TrackCounter, dest keeps whatever TrackCounter it already had.
				' With one, the counter is rebuilt from scratch and no old counter entries
				' survive.
				If Not (source.TrackCounter Is Nothing) Then
					.TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackCounter()
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						'TrackCounter.TotalCounterList
						intLoop = 0
						' Each list is created empty before filling. For an empty source list,
						' Count - 1 is -1, the loop body never runs, and the V42 list stays empty.
						.TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection()
						For intLoop = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(intLoop), Nothing))
						Next

						'TrackCounter.CopyCounterList
						.CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection()
						For intLoop = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(intLoop), Nothing))
						Next

						'TrackCounter.PrintCounterList
						.PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection()
						For intLoop = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(intLoop), Nothing))
						Next

						'TrackCounter.ScanFaxCounterList
						.ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection()
						For intLoop = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intLoop), Nothing))
						Next

						'TrackCounter.TotalSizeCounterList
						.TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounterCollection()
						For intLoop = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intLoop), Nothing))
						Next

					End With
				End If
				' The edit flag is translated by CCommon.GetEditFlag, and MoveCollection selects
				' its targets by this V42 flag.
				.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV42.Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest

		End Function


#Region "プロパティイコールTrackSetting"

		''' <summary>
		''' Unity Data V55 のTrackSettingオブジェクトの内容を、Unity Data V42のTrackSettingオブジェクトに設定して返す
		''' </summary>
		''' <param name="source">変換元となるUnity Data v55.Device.UserAuth.Parameter.TrackSetting オブジェクト</param>
		''' <param name="dest">変換先であるUnity Data v42.Device.UserAuth.Parameter.TrackSetting オブジェクト</param>
		''' <returns>変換先であるUnity Data v42.Device.UserAuth.Parameter.TrackSetting オブジェクト</returns>
		Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting

			' dest is ByRef, so when it is Nothing the caller's variable also receives the new
			' object.
			If (dest Is Nothing) Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting()
			End If
			With dest
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword
				.AccountStop = source.AccountStop
				' The limit values are written through the sub-objects that dest already exposes.
				' The IsPrint values copied below are later replaced by the FunctionLimit results.
				Dim dTotalPrint As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTotalPrint = .TotalPrint
				With dTotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With
				Dim dBwPrint As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CBwPrint = .BwPrint
				With dBwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With
				Dim dColorPrint As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CColorPrint = .ColorPrint
				With dColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With
				Dim dColorSend As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackColorSend = .ColorSend
				With dColorSend
					.IsSend = source.ColorSend.IsSend
				End With
				Dim dBoxNumberLimit As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackBoxLimit = .BoxNumberLimit
				With dBoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With

				Dim sFunctionLimit As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CFunctionLimit = source.FunctionLimit
				' "All" is tested before "BlackOnly" across all three settings. For example,
				' EnableCopy2 = "BlackOnly" with EnablePrint2 = "All" takes this branch and allows
				' both color and black-and-white printing.
				If "All".Equals(sFunctionLimit.EnableCopy2) OrElse _
					"All".Equals(sFunctionLimit.EnablePrintSend2) OrElse _
					"All".Equals(sFunctionLimit.EnablePrint2) Then
					' カラー制限が"カラーコピー禁止しない"（すべて） if (<カラーコピー>="全て" or <カラー印刷>="全て" or <ファクス送信(カラー)>="すべて")
					dest.ColorPrint.IsPrint = True
					' Black-and-white printing is allowed whenever color is allowed.
					dest.BwPrint.IsPrint = True
				ElseIf "BlackOnly".Equals(sFunctionLimit.EnableCopy2) OrElse _
					"BlackOnly".Equals(sFunctionLimit.EnablePrintSend2) OrElse _
					"BlackOnly".Equals(sFunctionLimit.EnablePrint2) Then
					' カラー制限が"白黒のみ可"（カラー禁止） if (<カラーコピー>="白黒のみ"）or <カラー印刷>="白黒のみ" or <ファクス送信(カラー)>="白黒のみ")
					dest.ColorPrint.IsPrint = False
					' This branch is reached only when none of the three settings is "All" and at
					' least one is exactly "BlackOnly".
					dest.BwPrint.IsPrint = True
				Else
					' カラー制限が"全て禁止"（全て黒） if (<カラーコピー>="全て禁止"）or <カラー印刷>="全て禁止" or <ファクス送信(カラー)>="全て禁止")
					dest.ColorPrint.IsPrint = False
					' Every other value, including Nothing or different casing, since
					' String.Equals compares exactly, turns both print permissions off.
					dest.BwPrint.IsPrint = False
				End If
				' Color send depends only on the fax-send and scan settings, and only the exact
				' value "All" enables it. "BlackOnly" here disables it.
				If "All".Equals(sFunctionLimit.EnableFaxSend2) OrElse _
						  "All".Equals(sFunctionLimit.EnableScan2) Then
					' カラーファクス送信
					' <ファクス送信(カラー)>
					' <スキャン送信(カラー)>
					dest.ColorSend.IsSend = True
				Else
					' EnablePrintSend2 does not affect ColorSend even though it affects the print
					' permissions above.
					dest.ColorSend.IsSend = False
				End If
			End With
			Return dest
		End Function

#End Region

#Region "プロパティイコールTypeCounter"

		''' <summary>
		''' Unity Data V55 のTypeCounterオブジェクトの内容を、Unity Data V42のTypeCounterオブジェクトに設定して返す
		''' </summary>
		''' <param name="source">変換元となるUnity Data v55.Device.UserAuth.Parameter.TypeCounter オブジェクト</param>
		''' <param name="dest">変換先であるUnity Data v42.Device.UserAuth.Parameter.TypeCounter オブジェクト</param>
		''' <returns>変換先であるUnity Data v42.Device.UserAuth.Parameter.TypeCounter オブジェクト</returns>
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
			' When dest is given it is filled and returned; otherwise a new counter is created and
			' also handed back through the ByRef dest. Only CounterType and Count are carried
			' over.
			If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter()
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function

#End Region

#Region "プロパティイコールSizeCounter"

		''' <summary>
		''' Unity Data V55 のSizeCounterオブジェクトの内容を、Unity Data V42のSizeCounterオブジェクトに設定して返す
		''' </summary>
		''' <param name="source">変換元となるUnity Data v55.Device.UserAuth.Parameter.SizeCounter オブジェクト</param>
		''' <param name="dest">変換先であるUnity Data v42.Device.UserAuth.Parameter.SizeCounter オブジェクト</param>
		''' <returns>変換先であるUnity Data v42.Device.UserAuth.Parameter.SizeCounter オブジェクト</returns>
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
			' Works the same way as ConvertTypeCounter, carrying over SizeCode and Count.
			' ConvertItem always passes Nothing, so each size counter in its output is a new
			' object.
			If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter()
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function

#End Region


	End Class
End Namespace
