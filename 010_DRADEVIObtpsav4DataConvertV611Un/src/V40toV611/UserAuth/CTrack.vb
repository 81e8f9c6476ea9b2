' Converts V40 user-authentication track data into the V611 object model. CreateCollection builds
' a new V611 collection with one converted entry per source track. MoveCollection instead writes
' source tracks over existing V611 entries that are marked Modified or Deleted. Both send each
' track through ConvertItem, which hands the track settings to ConvertTrackSetting and each
' counter entry to ConvertTypeCounter or ConvertSizeCounter. All methods are Shared, and the class
' keeps no state between calls.
Imports CommonDO = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports SASDO = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports SAS = DRADEVIO.bt.psa.v4.DataObjectV611.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V40toV611.Common

Namespace V40toV611.UserAuth

Public Class CTrack

	''' <summary>トラックコレクションオブジェクトの変換を行います</summary>
	''' <param name="sourceList">変換元トラックコレクションオブジェクト</param>
	''' <returns>変換後トラックコレクションオブジェクト</returns>
	Public Shared Function CreateCollection(ByVal sourceList As SASDO.UserAuth.CTrackInfoCollection) As SAS.UserAuth.CTrackInfoCollection
		Dim destList As New SAS.UserAuth.CTrackInfoCollection
		Dim item As SASDO.UserAuth.CTrackInfo

		For Each item In sourceList
			' Passing Nothing makes ConvertItem allocate a fresh V611 track. A Nothing entry in
			' sourceList adds Nothing to destList, because ConvertItem returns Nothing for it.
			destList.Add(ConvertItem(item, Nothing))
		Next

		Return destList
	End Function

	''' <summary>トラックコレクションオブジェクトの変換を行います</summary>
	''' <param name="sourceList">変換元トラックコレクションオブジェクト</param>
	''' <param name="destList">変換後トラックコレクションオブジェクト</param>
	''' <param name="intStartIndex">検索開始インデックス</param>
	''' <returns>処理済件数</returns>
	Public Shared Function MoveCollection(ByVal sourceList As SASDO.UserAuth.CTrackInfoCollection, _
	 ByRef destList As SAS.UserAuth.CTrackInfoCollection, _
	 ByVal intStartIndex As Integer) As Integer
		Dim i As Integer
		Dim lngCnt As Integer
		Dim index() As Integer = Nothing
		Dim lngProcCount As Integer = 0
		Dim idx As Integer = 0
		With destList
			' Work happens only when intStartIndex is at or below the last index of destList. Otherwise
			' nothing is written and 0 is returned.
			If intStartIndex <= (.Count - 1) Then
				' This first pass records, in ascending order, the positions of destination
				' entries flagged Modified or Deleted; these are the slots that source tracks will
				' be written into.
				For i = intStartIndex To (.Count - 1)
					Select Case .Item(i).EditFlag
						Case CommonDO.CEnumDefine.EEditFlag.Modified, CommonDO.CEnumDefine.EEditFlag.Deleted
							'変換対象のインデックスをリストに格納する
							ReDim Preserve index(lngProcCount)
							index(lngProcCount) = i
							lngProcCount = lngProcCount + 1
					End Select
				Next i


				' Example: with five destination entries, intStartIndex 2 and entries 2 and 4
				' flagged, index becomes {2, 4}. Source tracks Registered, Modified, Appended then
				' fill entry 2 from the Registered track and entry 4 from the Appended track,
				' skipping the Modified one, and 2 is returned.
				If lngProcCount > 0 Then
					'編集・追加・削除以外のデータを作成
					Dim item As SASDO.UserAuth.CTrackInfo
					For Each item In sourceList
						Select Case item.EditFlag
							Case SASDO.Common.CEnumDefine.EEditFlag.Appended, SASDO.Common.CEnumDefine.EEditFlag.Registered, SASDO.Common.CEnumDefine.EEditFlag.Deleted
								' The loop stops once every recorded slot is filled, and later
								' source tracks are not converted. If there are fewer qualifying
								' source tracks than slots, the remaining slots keep their old
								' contents.
								If idx >= lngProcCount Then Exit For
								' ConvertItem sets the members of the destination entry at this
								' slot, so its return value is not needed here.
								ConvertItem(item, .Item(index(idx)))
								idx = idx + 1
						End Select
					Next
				End If
			End If
		End With

		' Returns the number of slots actually filled, which can be less than the number of
		' flagged destination entries.
		Return idx
	End Function

	''' <summary>トラック一件の変換を行います</summary>
	''' <param name="source">変換元トラックオブジェクト</param>
	''' <param name="dest">変換後トラックオブジェクト</param>
	''' <returns>変換後トラックオブジェクト</returns>
	Public Shared Function ConvertItem(ByVal source As SASDO.UserAuth.CTrackInfo, ByVal dest As SAS.UserAuth.CTrackInfo) As SAS.UserAuth.CTrackInfo
		If source Is Nothing Then
			Return Nothing
		End If

		' When a destination is supplied, that object is updated and returned, which lets
		' MoveCollection overwrite an entry already in the list.
		If dest Is Nothing Then
			dest = New SAS.UserAuth.CTrackInfo()
		End If

		Dim i As Integer
		With dest

			' TrackSetting is always replaced by a newly built object, even for a supplied
			' destination. source.TrackSetting must not be Nothing, because ConvertTrackSetting
			' reads its members without a check.
			.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

			' Without a source counter, the destination's TrackCounter is left as it was. With
			' one, a new counter object and new lists are built, so no earlier destination
			' counters survive; every source counter list must be non-null.
			If source.TrackCounter IsNot Nothing Then
				.TrackCounter = New SAS.UserAuth.Parameter.CTrackCounter()
				With .TrackCounter
					.TrackID = source.TrackCounter.TrackID
					.TrackType = source.TrackCounter.TrackType
					i = 0
					.TotalCounterList = New SAS.UserAuth.Parameter.CTypeCounterCollection()
					For i = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
						.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
					Next i
					.CopyCounterList = New SAS.UserAuth.Parameter.CTypeCounterCollection()
					For i = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
						.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
					Next i
					.PrintCounterList = New SAS.UserAuth.Parameter.CTypeCounterCollection()
					For i = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
						.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
					Next i
					.ScanFaxCounterList = New SAS.UserAuth.Parameter.CTypeCounterCollection()
					For i = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
					Next i

					.TotalSizeCounterList = New SAS.UserAuth.Parameter.CSizeCounterCollection()
					For i = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
					Next i
				End With
			End If

			' The edit flag is translated through CCommon.GetEditFlag rather than assigned
			' directly, since the V40 and V611 flag enums are different types.
			.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear
		End With

		Return dest
	End Function

	''' <summary>トラック設定オブジェクトの変換を行います</summary>
	''' <param name="source">変換元トラック設定オブジェクト</param>
	''' <param name="dest">変換後トラック設定オブジェクト</param>
	''' <returns>変換後トラック設定オブジェクト</returns>
	Public Shared Function ConvertTrackSetting(ByVal source As SASDO.UserAuth.Parameter.CTrackSetting, ByRef dest As SAS.UserAuth.Parameter.CTrackSetting) As SAS.UserAuth.Parameter.CTrackSetting
		' dest is ByRef, so a newly created object is also handed back to the caller's variable.
		If dest Is Nothing Then
			dest = New SAS.UserAuth.Parameter.CTrackSetting()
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
				' Example: ColorPrint.IsPrint True with BwPrint.IsPrint False takes the third
				' branch and yields All, the same as when both are True. Black-and-white only
				' yields BlackOnly, and neither yields Off.
				If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
					.EnableCopy2 = "All"
					.EnablePrintSend2 = "All"
					.EnablePrint2 = "All"
				ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint Then
					.EnableCopy2 = "BlackOnly"
					.EnablePrintSend2 = "BlackOnly"
					.EnablePrint2 = "BlackOnly"
				ElseIf source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False Then
					'FFCS_TFC_Xのとき：全てカラーかどうか
					'RHDC２のとき：全てカラーかどうか
					.EnableCopy2 = "All"
					.EnablePrintSend2 = "All"
					.EnablePrint2 = "All"
				Else
					.EnableCopy2 = "Off"
					.EnablePrintSend2 = "Off"
					.EnablePrint2 = "Off"
				End If

				' Scan and fax send are never set to Off: when colour send is disabled, they still
				' get BlackOnly.
				If source.ColorSend.IsSend = True Then
					.EnableFaxSend2 = "All"
					.EnableScan2 = "All"
				Else
					.EnableFaxSend2 = "BlackOnly"
					.EnableScan2 = "BlackOnly"
				End If
			End With

			'FFCS_RHDC２のとき：カスタムパターンのリセット（設定を初期化する）
			With .CopyCustomPattern
				' Copy and scan custom patterns are disabled on every conversion, whatever the
				' source holds.
				.IsEnable = False
			End With
			'FFCS_RHDC２のとき：カスタムパターンのリセット（設定を初期化する）
			With .ScanCustomPattern
				.IsEnable = False
			End With
		End With

		Return dest
	End Function

	''' <summary>種類別カウンタオブジェクトの変換を行います</summary>
	''' <param name="source">変換元種類別カウンタオブジェクト</param>
	''' <param name="dest">変換後種類別カウンタオブジェクト</param>
	''' <returns>変換後種類別カウンタオブジェクト</returns>
	Public Shared Function ConvertTypeCounter(ByVal source As SASDO.UserAuth.Parameter.CTypeCounter, ByRef dest As SAS.UserAuth.Parameter.CTypeCounter) As SAS.UserAuth.Parameter.CTypeCounter
		' As in ConvertTrackSetting, a Nothing dest is replaced and returned through the ByRef
		' parameter; source must not be Nothing.
		If dest Is Nothing Then
			dest = New SAS.UserAuth.Parameter.CTypeCounter()
		End If

		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With

		Return dest
	End Function
	''' <summary>用紙別カウンタオブジェクトの変換を行います</summary>
	''' <param name="source">変換元用紙別カウンタオブジェクト</param>
	''' <param name="dest">変換後用紙別カウンタオブジェクト</param>
	''' <returns>変換後用紙別カウンタオブジェクト</returns>
	Public Shared Function ConvertSizeCounter(ByVal source As SASDO.UserAuth.Parameter.CSizeCounter, ByRef dest As SAS.UserAuth.Parameter.CSizeCounter) As SAS.UserAuth.Parameter.CSizeCounter
		' Only the size code and count are copied. The callers in this class always pass Nothing
		' for dest, so each call yields a new object.
		If dest Is Nothing Then
			dest = New SAS.UserAuth.Parameter.CSizeCounter()
		End If

		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With

		Return dest
	End Function

End Class
End Namespace
