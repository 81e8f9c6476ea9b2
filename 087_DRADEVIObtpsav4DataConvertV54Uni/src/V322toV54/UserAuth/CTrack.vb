' Converts track records from the V322 user-auth data model into the V54 model, either by building
' a new V54 collection or by writing converted values into chosen entries of an existing one.
' CreateCollection and MoveCollection both hand each source item to ConvertItem. ConvertItem
' builds the track setting through ConvertTrackSetting and rebuilds every counter list through
' ConvertTypeCounter and ConvertSizeCounter. The monochrome flag is passed unchanged down to
' ConvertTrackSetting, where it decides how the V54 three-state function limits are derived. All
' members are Shared and keep no state between calls.
Namespace V322toV54.UserAuth
Public Class CTrack

	''' <summary>
	''' コレクションのコンバート
	''' </summary>
	''' <param name="sourceList">変換前オブジェクト</param>
	''' <param name="IsMonochrome">モノクロ機か否か</param>
	''' <returns>変換後オブジェクト</returns>
	''' <remarks>内部用オブジェクトから内部用オブジェクトへのコンバート</remarks>
	Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection
		' One item is added per source item, in source order. A Nothing source item makes
		' ConvertItem return Nothing, and that Nothing is added as is, so the result has as many
		' items as sourceList.
		Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection
		Dim objSource As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo

		For Each objSource In sourceList
			'内部オブジェクトのコンバート処理
			destList.Add(ConvertItem(objSource, Nothing, IsMonochrome))
		Next

		Return destList

	End Function

	''' <summary>
	''' 内部オブジェクト
	''' </summary>
	''' <param name="sourceList">変換前オブジェクト</param>
	''' <param name="destList">変換後オブジェクト</param>
	''' <param name="IsMonochrome">モノクロ機か否か</param>
	''' <returns>更新オブジェクト</returns>
	Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, _
										  ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

		' Holds the destination positions that may be overwritten, in ascending order. It grows
		' one slot at a time with ReDim Preserve and stays Nothing when no position qualifies,
		' which is why the second pass only runs when index is above zero.
		Dim tmpIndex() As Integer = Nothing
		'インデックステーブル
		Dim index As Integer = 0
		'ループ用インデックス
		Dim retIndex As Integer = 0
		'戻り用インデックス
		Dim objSource As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo
		'変換元オブジェクト
		Dim objDest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection
		'変換先オブジェクト
		Dim i As Integer
		objDest = destList
		'変換先オブジェクトを補間
		If intStartIndex <= objDest.Count - 1 Then
			' First pass: from intStartIndex onward, collect the positions of destination entries
			' whose EditFlag is Appended; every other flag is skipped by Continue For. Example:
			' with five entries, intStartIndex 2 and flags Appended, Registered, Appended at
			' positions 2 to 4, tmpIndex becomes {2, 4} and index ends at 2.
			For i = intStartIndex To objDest.Count - 1
				'編集フラグによって処理を振り分け
				Select Case objDest(i).EditFlag
					Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
						''//編集フラグが追加だった場合

					Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
						''//編集フラグが追加だった場合

					Case Else
						''//上２つの条件に該当する場合のみ処理を行う
						Continue For
				End Select
				ReDim Preserve tmpIndex(index)
				tmpIndex(index) = i
				index += 1
			Next
			' Second pass: walk the source in order and convert each item flagged Registered,
			' Appended or Deleted into the next collected position. Source items with other flags
			' use up no slot.
			If index > 0 Then
				'各コレクションの更新
				For Each objSource In sourceList
					'''//編集フラグによって処理を振り分け
					Select Case objSource.EditFlag
						Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
							'内部オブジェクトのコンバート処理
							If retIndex >= index Then Exit For
							' dest is passed as an existing object, so ConvertItem writes into
							' that V54 entry in place and its return value can be ignored. The
							' entry keeps its position in destList.
							Call ConvertItem(objSource, objDest(tmpIndex(retIndex)), IsMonochrome)
							retIndex += 1

						Case Else
							''// 上２つの条件に該当する場合のみ処理を行う
							Continue For
					End Select

				Next

			End If

		End If

		' Clears only the local alias; destList and the entries updated above are unaffected.
		objDest = Nothing

		' Number of source items written into destination entries, from 0 up to the number of
		' collected positions.
		Return retIndex

	End Function

	''' <summary>
	''' 内部オブジェクトのコンバート
	''' </summary>
	''' <param name="source">変換前オブジェクト</param>
	''' <param name="dest">変換後オブジェクト</param>
	''' <param name="IsMonochrome">モノクロ機か否か</param>
	Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo

		' A Nothing source returns Nothing without creating or touching dest.
		If source Is Nothing Then
			Return Nothing
		End If
		' With a caller-supplied dest, the fields set below are overwritten in place, and fields
		' this method does not set keep their previous values.
		If dest Is Nothing Then
			dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo
		End If
		Dim index As Integer

		With dest

			' Nothing is passed as the target, so a new CTrackSetting always replaces the setting
			' dest held, even when dest came from MoveCollection.
			.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
			' Without a source counter, dest's existing TrackCounter is left untouched; with one,
			' a new counter object replaces it.
			If Not source.TrackCounter Is Nothing Then
				.TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTrackCounter
				With .TrackCounter
					.TrackID = source.TrackCounter.TrackID
					.TrackType = source.TrackCounter.TrackType

					index = 0
					' Each of the five counter lists is rebuilt from empty and filled item by
					' item, so the converted lists have the same lengths and order as the source
					' lists.
					.TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
					For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
					Next

					.CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
					For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
					Next

					.PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
					For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
					Next

					.ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
					For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
					Next

					.TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection
					For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
					Next

				End With
			End If
			' The V322 edit flag is translated by CCommon.GetEditFlag rather than assigned
			' directly, because the two models use separate enum types.
			.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V322toV54.Common.CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear

		End With

		Return dest

	End Function

	''' <summary>
	'''  内部オブジェクトのコンバート
	''' </summary>
	''' <param name="source">変換前オブジェクト</param>
	''' <param name="dest">変換後オブジェクト</param>
	''' <param name="IsMonochrome">モノクロ機か否か</param>
	Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting _
												, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTrackSetting _
												, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTrackSetting

		' dest is ByRef, so an object created here also reaches the caller's variable. Sub-objects
		' such as TotalPrint, BwPrint, FunctionLimit and the custom patterns are used as found on
		' dest, so dest must already hold them.
		If dest Is Nothing Then
			dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTrackSetting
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

			' For colour devices, copy, scan and print come from the two print permissions. Both
			' allowed, or only colour allowed, gives "All"; only black-and-white gives
			' "BlackOnly"; neither gives "Off". For example, ColorPrint.IsPrint False with
			' BwPrint.IsPrint True yields "BlackOnly" for all three.
			With .FunctionLimit
				If Not IsMonochrome Then

					If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
						''// フルカラー＆モノクロ許可時
						.EnableCopy2 = "All"
						.EnableScan2 = "All"
						.EnablePrint2 = "All"

					ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
						''// モノクロのみ許可
						.EnableCopy2 = "BlackOnly"
						.EnableScan2 = "BlackOnly"
						.EnablePrint2 = "BlackOnly"

					ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
						.EnableCopy2 = "All"
						.EnableScan2 = "All"
						.EnablePrint2 = "All"

					Else
						''//すべて禁止
						.EnableCopy2 = "Off"
						.EnableScan2 = "Off"
						.EnablePrint2 = "Off"

					End If

					' Fax send and print-send never become "Off" here; the colour-send permission
					' only chooses between "All" and "BlackOnly".
					If source.ColorSend.IsSend = True Then
						''// カラー送信許可
						.EnableFaxSend2 = "All"
						.EnablePrintSend2 = "All"

					Else
						''// カラー送信禁止
						.EnableFaxSend2 = "BlackOnly"
						.EnablePrintSend2 = "BlackOnly"

					End If

				Else

					'//モノクロ機の一部機能はデータ無変換
					.EnableCopy2 = "All"
					.EnablePrint2 = "All"
					.EnablePrintSend2 = "All"

					If source.ColorSend.IsSend = True Then
						''// モノクロ/カラー送信許可
						.EnableFaxSend2 = "All"
						.EnableScan2 = "All"

					Else
						''// カラー送信禁止
						.EnableFaxSend2 = "BlackOnly"
						.EnableScan2 = "BlackOnly"

					End If

				End If

			End With

			' Both custom patterns are disabled on every conversion, whatever the source holds.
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
	''' 内部オブジェクトのコンバート
	''' </summary>
	''' <param name="source">変換前オブジェクト</param>
	''' <param name="dest">変換後オブジェクト</param>
	Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter _
											   , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter _
											   ) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter

		' Only the counter type and count are copied. Because dest is ByRef, a counter created
		' here is handed back both through the argument and as the result.
		If dest Is Nothing Then
			dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
		End If

		With dest

			.CounterType = source.CounterType
			.Count = source.Count

		End With

		Return dest
	End Function

	''' <summary>
	''' 内部オブジェクトのコンバート
	''' </summary>
	''' <param name="source">変換前オブジェクト</param>
	''' <param name="dest">変換後オブジェクト</param>
	Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter _
											   , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter _
											   ) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter

		' Only the size code and count are copied. A counter created here for a Nothing dest is
		' also handed back through the ByRef argument.
		If dest Is Nothing Then
			dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter
		End If

		With dest

			.SizeCode = source.SizeCode
			.Count = source.Count

		End With

		Return dest
	End Function

End Class
End Namespace
