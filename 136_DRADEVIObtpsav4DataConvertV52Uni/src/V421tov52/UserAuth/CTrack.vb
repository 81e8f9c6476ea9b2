' Converts user-authentication track records from the V421 data model into the V52 model.
' CreateCollection builds a new V52 collection from every source item in order. MoveCollection
' instead writes converted values into existing destination items, from a start index onward, that
' are flagged Modified or Deleted. Both go through ConvertItem, which builds the track settings
' with ConvertTrackSetting and rebuilds each counter list through ConvertTypeCounter and
' ConvertSizeCounter. All methods are shared and keep no state between calls.
Option Strict On
Option Explicit On
Option Infer Off

Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports V52 = DRADEVIO.bt.psa.v4.DataObjectV52

Namespace V421tov52.UserAuth
	Public Class CTrack

#Region "変換処理"

		''' <summary>トラックコレクション作成</summary>
		Public Shared Function CreateCollection(ByVal sourceList As V421.Device.UserAuth.CTrackInfoCollection) As V52.Device.UserAuth.CTrackInfoCollection
			Dim lstNew As New V52.Device.UserAuth.CTrackInfoCollection
			For Each source As V421.Device.UserAuth.CTrackInfo In sourceList
				' Passing Nothing as the destination makes ConvertItem create a new item. A
				' Nothing source element adds a Nothing entry to the list.
				lstNew.Add(ConvertItem(source, Nothing))
			Next
			Return lstNew
		End Function


		''' <summary>開始位置以降の編集対象要素へ変換結果を移す</summary>
		Public Shared Function MoveCollection( _
		 ByVal sourceList As V421.Device.UserAuth.CTrackInfoCollection _
		 , ByRef destList As V52.Device.UserAuth.CTrackInfoCollection _
		 , ByVal intStartIndex As Integer) _
		 As Integer

			' Holds the destination positions to overwrite and is grown one slot at a time. c
			' counts the filled slots and i counts the conversions done.
			Dim intTargetIndex() As Integer = Nothing
			Dim c As Integer = 0
			Dim i As Integer = 0
			Dim j As Integer

			With destList
				' Work is done only when the start index lies at or before the last element.
				If intStartIndex <= .Count - 1 Then
					' 開始位置の決定
					For j = intStartIndex To .Count - 1
						Select Case .Item(j).EditFlag
							Case V52.Device.Common.CEnumDefine.EEditFlag.Modified, _
								V52.Device.Common.CEnumDefine.EEditFlag.Deleted
								' Example: with a start index of 1, if items 1 and 3 are Modified
								' or Deleted, this builds {1, 3} and c ends at 2.
								ReDim Preserve intTargetIndex(c)
								intTargetIndex(c) = j
								c += 1
							Case Else
								' 何もしない
						End Select
					Next
					' 適合する項目だけを実行
					If c > 0 Then
						' Source items flagged Registered, Modified or Deleted are paired in order
						' with the collected positions, so the i-th such source fills position
						' intTargetIndex(i). If there are fewer such sources than positions, the
						' later targets are left untouched.
						For Each source As V421.Device.UserAuth.CTrackInfo In sourceList
							Select Case source.EditFlag
								Case V421.Device.Common.CEnumDefine.EEditFlag.Registered, V421.Device.Common.CEnumDefine.EEditFlag.Modified _
								, V421.Device.Common.CEnumDefine.EEditFlag.Deleted
									' Once all c targets are filled, the remaining sources are
									' ignored.
									If i >= c Then Exit For
									' The return value is discarded because ConvertItem fills the
									' passed destination object in place.
									ConvertItem(source, .Item(intTargetIndex(i)))
									i += 1
								Case Else
									' 何もしない
							End Select
						Next
					End If
				End If
			End With
			Return i    ' 変換した件数を返す
		End Function

		''' <summary>1件を明示して変換する</summary>
		Public Shared Function ConvertItem _
		 (ByVal source As V421.Device.UserAuth.CTrackInfo, ByVal dest As V52.Device.UserAuth.CTrackInfo) As V52.Device.UserAuth.CTrackInfo
			Dim i As Integer

			If source Is Nothing Then Return Nothing
			If dest Is Nothing Then dest = New V52.Device.UserAuth.CTrackInfo

			With dest
				' Nothing is passed here, so a new settings object always replaces the one dest
				' held. ConvertTrackSetting reads source.TrackSetting without a null check.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
				' When the source has no counter, a reused destination keeps its existing
				' TrackCounter unchanged.
				If source.TrackCounter IsNot Nothing Then
					.TrackCounter = New V52.Device.UserAuth.Parameter.CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType
						' 通学カウンタの変換
						i = 0
						' Each counter list is replaced by a new collection, so a reused
						' destination loses its earlier entries. The source lists are read without
						' null checks.
						.TotalCounterList = New V52.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter( _
							 source.TrackCounter.TotalCounterList(i), Nothing))
						Next
						.CopyCounterList = New V52.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter( _
							 source.TrackCounter.CopyCounterList(i), Nothing))
						Next
						.PrintCounterList = New V52.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter( _
							 source.TrackCounter.PrintCounterList(i), Nothing))
						Next
						.ScanFaxCounterList = New V52.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter( _
							 source.TrackCounter.ScanFaxCounterList(i), Nothing))
						Next
						' 通紙カウンタの変換
						.TotalSizeCounterList = New V52.Device.UserAuth.Parameter.CSizeCounterCollection
						For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter( _
							 source.TrackCounter.TotalSizeCounterList(i), Nothing))
						Next
					End With
				End If
				' The edit flag is translated between the two models' enums by the shared helper
				' rather than copied.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With
			Return dest
		End Function

		''' <summary>トラック設定の変換</summary>
		Public Shared Function ConvertTrackSetting _
		 (ByVal source As V421.Device.UserAuth.Parameter.CTrackSetting _
		 , ByRef dest As V52.Device.UserAuth.Parameter.CTrackSetting) _
		 As V52.Device.UserAuth.Parameter.CTrackSetting

			If dest Is Nothing Then dest = New V52.Device.UserAuth.Parameter.CTrackSetting

			With dest
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo

				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword
				' The nested limit objects are written field by field on what the new dest already
				' holds; none are created here.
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
					' Colour permission wins: if colour printing is allowed, the result is "All"
					' whatever the black-and-white flag says. Example: ColorPrint.IsPrint False
					' and BwPrint.IsPrint True gives "BlackOnly" for copy, scan and print. Only
					' when both flags are False is the result "Off".
					If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
						.EnableCopy2 = "All"
						.EnableScan2 = "All"
						.EnablePrint2 = "All"
					ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
						.EnableCopy2 = "BlackOnly"
						.EnableScan2 = "BlackOnly"
						.EnablePrint2 = "BlackOnly"
					ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
						.EnableCopy2 = "All"
						.EnableScan2 = "All"
						.EnablePrint2 = "All"
					Else
						.EnableCopy2 = "Off"
						.EnableScan2 = "Off"
						.EnablePrint2 = "Off"
					End If
					' Only ColorSend decides the send limits, and they are never set to "Off".
					If source.ColorSend.IsSend Then
						.EnableFaxSend2 = "All"
						.EnablePrintSend2 = "All"
					Else
						' 送信はカラー不可とする
						.EnableFaxSend2 = "BlackOnly"
						.EnablePrintSend2 = "BlackOnly"
					End If
				End With
				' Custom patterns are disabled in every result, whatever the source holds.
				With .CopyCustomPattern
					.IsEnable = False
				End With
				With .ScanCustomPattern
					.IsEnable = False
				End With
			End With
			Return dest
		End Function

		''' <summary>カウンタ種別の変換</summary>
		Public Shared Function ConvertTypeCounter _
		 (ByVal source As V421.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V52.Device.UserAuth.Parameter.CTypeCounter) _
		 As V52.Device.UserAuth.Parameter.CTypeCounter

			' A new counter is made only when dest is Nothing. Because dest is ByRef, a caller
			' passing a variable also gets the new object back through it.
			If dest Is Nothing Then dest = New V52.Device.UserAuth.Parameter.CTypeCounter

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function

		''' <summary>サイズカウンタの変換</summary>
		Public Shared Function ConvertSizeCounter _
		 (ByVal source As V421.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V52.Device.UserAuth.Parameter.CSizeCounter) _
		 As V52.Device.UserAuth.Parameter.CSizeCounter

			' Only the size code and count are carried over. As in ConvertTypeCounter, a Nothing
			' dest is replaced by a new object.
			If dest Is Nothing Then dest = New V52.Device.UserAuth.Parameter.CSizeCounter

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest
		End Function

#End Region


	End Class
End Namespace
