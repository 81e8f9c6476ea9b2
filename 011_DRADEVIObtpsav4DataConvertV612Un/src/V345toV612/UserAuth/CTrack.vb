' Converts track records held in V345 data objects into V612 data objects. It either builds a new
' collection or overwrites entries already present in a destination collection. CreateCollection
' and MoveCollection both pass each source record to ConvertItem. ConvertItem copies the counters
' and hands the settings to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. ConvertTrackSetting turns the old print and send permissions into the new
' function-limit strings, with a separate mapping when IsMonochrome is true.
Namespace V345toV612.UserAuth
	''' <summary>
	''' CTrackInfoCollection
	''' </summary>
	Public Class CTrack

		''' <summary>データコレクションの作成</summary>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfoCollection

			'返す物を作る
			Dim l_TrackInfoCollection As New DataObjectV612.Device.UserAuth.CTrackInfoCollection
			For Each l_TrackInfo As DataObjectV345.Device.UserAuth.CTrackInfo In sourceList
				' Passing Nothing as dest makes ConvertItem create a new record, so the result has
				' one entry per source record, in source order.
				l_TrackInfoCollection.Add(ConvertItem(l_TrackInfo, Nothing, IsMonochrome))
			Next

			Return l_TrackInfoCollection

		End Function

		''' <summary>データコレクションのバイナリ移行</summary>
		Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV612.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

			Dim l_intTargetidx As Integer
			' l_intChange collects the destination indexes flagged Appended or Modified.
			' l_intSrcidx counts how many of those slots have been overwritten, and that count is
			' returned.
			Dim l_intChange() As Integer = Nothing
			Dim l_intChangeCnt As Integer = 0
			Dim l_intSrcidx As Integer = 0

			'目的リストに変更があるインデックスを調べる
			With destList
				' When intStartIndex is at or beyond the end of destList, nothing is scanned and 0
				' is returned.
				If intStartIndex < .Count Then
					For l_intTargetidx = intStartIndex To .Count - 1
						Select Case .Item(l_intTargetidx).EditFlag
							Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
								' The array grows by one element per match and Preserve keeps the
								' indexes already collected.
								ReDim Preserve l_intChange(l_intChangeCnt)
								l_intChange(l_intChangeCnt) = l_intTargetidx
								l_intChangeCnt += 1
						End Select
					Next
					If l_intChangeCnt > 0 Then
						'元リストから目的リストにデータをコピーする
						For Each l_objSource As DataObjectV345.Device.UserAuth.CTrackInfo In sourceList
							Select Case l_objSource.EditFlag
								Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
									' Stops once every collected slot is filled, so surplus source
									' records are skipped. If fewer source records qualify, the
									' remaining slots keep their current data.
									If l_intSrcidx >= l_intChangeCnt Then Exit For
									ConvertItem(l_objSource, .Item(l_intChange(l_intSrcidx)), IsMonochrome)
									l_intSrcidx += 1
							End Select
						Next
					End If
				End If
			End With

			Return l_intSrcidx

		End Function

		''' <summary>データコレクションのバイナリ移行</summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV612.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfo

			' A missing source gives Nothing back, and any dest passed in is left unchanged.
			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New DataObjectV612.Device.UserAuth.CTrackInfo
			End If

			Dim idx As Integer

			With dest
				' Nothing is passed here, so TrackSetting is replaced by a freshly built object
				' even when dest already held one.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
				' Without a source counter, dest.TrackCounter keeps its current value.
				If source.TrackCounter IsNot Nothing Then
					.TrackCounter = New DataObjectV612.Device.UserAuth.Parameter.CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType
						idx = 0
						' Each counter list is a new collection filled entry by entry in the same
						' order, so entries previously in dest do not carry over.
						.TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
						For idx = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(idx), Nothing))
						Next
						.CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
						For idx = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(idx), Nothing))
						Next
						.PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
						For idx = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(idx), Nothing))
						Next
						.ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
						For idx = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(idx), Nothing))
						Next
						.TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
						For idx = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(idx), Nothing))
						Next
					End With
				End If
				' The two versions use different EEditFlag enum types, so the flag is passed
				' through Common.CCommon.GetEditFlag rather than assigned directly.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest

		End Function

		''' <summary>
		''' Because dest is ByRef, a new object created here is also visible to the caller through
		''' the argument.
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting

			If dest Is Nothing Then
				dest = New DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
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
					' In colour mode, copy, scan and print are "All" when colour printing is
					' allowed, "BlackOnly" when only black-and-white printing is allowed, and
					' "Off" when neither is allowed. For example, ColorPrint.IsPrint False with
					' BwPrint.IsPrint True gives "BlackOnly" for all three.
					If Not IsMonochrome Then
						If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
							.EnableCopy2 = "All"
							.EnableScan2 = "All"
							.EnablePrint2 = "All"
						ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
							.EnableCopy2 = "BlackOnly"
							.EnableScan2 = "BlackOnly"
							.EnablePrint2 = "BlackOnly"
						ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
							.EnableCopy2 = "All"
							.EnableScan2 = "All"
							.EnablePrint2 = "All"
						Else
							.EnableCopy2 = "Off"
							.EnableScan2 = "Off"
							.EnablePrint2 = "Off"
						End If
						' Fax send and print send depend only on ColorSend.IsSend, not on the
						' print permissions.
						If source.ColorSend.IsSend Then
							.EnableFaxSend2 = "All"
							.EnablePrintSend2 = "All"
						Else
							.EnableFaxSend2 = "BlackOnly"
							.EnablePrintSend2 = "BlackOnly"
						End If
					Else
						' In monochrome mode, copy, print and print send are always "All". Scan
						' and fax send follow ColorSend.IsSend, and the print permissions are not
						' consulted.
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
				' No source field feeds the custom patterns, so both are always switched off.
				With .CopyCustomPattern
					.IsEnable = False
				End With
				With .ScanCustomPattern
					.IsEnable = False
				End With
			End With

			Return dest

		End Function

		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter

			' Only fills a new object when none is supplied. The callers in this class pass
			' Nothing, so each counter entry is built new.
			If dest Is Nothing Then
				dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest

		End Function

		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter

			' Behaves the same as ConvertTypeCounter, copying SizeCode and Count into the given or
			' new object.
			If dest Is Nothing Then
				dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest

		End Function

	End Class

End Namespace
