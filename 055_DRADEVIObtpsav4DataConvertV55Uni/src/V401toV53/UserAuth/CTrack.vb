' Converts user-authentication track records from the V401 data objects into the V53 data objects.
' CreateCollection builds a new destination list with a fresh object for each source item.
' MoveCollection instead writes converted source items into destination items that already exist
' and are flagged Modified or Appended, then returns how many it wrote. ConvertItem does the
' per-item work: it hands the settings to ConvertTrackSetting and each counter-list entry to
' ConvertTypeCounter or ConvertSizeCounter. Each Convert method creates its destination when given
' Nothing and returns it.
Imports System.Runtime.InteropServices
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter

Imports DstCommon = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DstUserAuth = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DstParameter = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V401toV53.UserAuth

	Public Class CTrack
		Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CTrackInfoCollection) As DstUserAuth.CTrackInfoCollection
			Dim destList As New DstUserAuth.CTrackInfoCollection
			For Each sourceItem As SrcUserAuth.CTrackInfo In sourceList
				' Nothing is passed as dest, so every entry is a new object; for a source element
				' that is Nothing, ConvertItem returns Nothing, and that is what gets added.
				destList.Add(ConvertItem(sourceItem, Nothing))
			Next
			Return destList
		End Function

		''' <summary>
		''' Works in two passes. The first pass collects the destination indexes to fill, and the
		''' second pairs them in order with source items flagged Appended, Modified or Registered.
		''' Example: the destination has 5 items, intStartIndex is 1 and only items 2 and 4 are
		''' Modified, so the indexes are {2,4}; with three qualifying source items, the first fills
		''' item 2, the second fills item 4, the loop exits at the third, and the result is 2.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CTrackInfoCollection, ByRef destList As DstUserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
			Dim i As Integer
			Dim sourceItemIndex() As Integer = Nothing
			Dim sourceItemIndexCnt As Integer = 0
			Dim sourceItemNo As Integer = 0

			With destList
				' Nothing is scanned unless intStartIndex is at or below .Count - 1; for a list of 5
				' items, 4 is the highest start index that scans.
				If intStartIndex <= .Count - 1 Then
					'対象を検索
					For i = intStartIndex To .Count - 1
						Select Case .Item(i).EditFlag
							Case DstCommon.CEnumDefine.EEditFlag.Modified, DstCommon.CEnumDefine.EEditFlag.Appended
								' Grows the array by one slot for each match, and Preserve keeps
								' the indexes already stored.
								ReDim Preserve sourceItemIndex(sourceItemIndexCnt)
								sourceItemIndex(sourceItemIndexCnt) = i
								sourceItemIndexCnt += 1
						End Select
					Next
					'対象があり場合はセット
					If sourceItemIndexCnt > 0 Then
						For Each sourceItem As SrcUserAuth.CTrackInfo In sourceList
							Select Case sourceItem.EditFlag
								Case SrcCommon.CEnumDefine.EEditFlag.Appended, SrcCommon.CEnumDefine.EEditFlag.Modified, SrcCommon.CEnumDefine.EEditFlag.Registered
									' Stops once every collected destination slot is filled, so
									' any further qualifying source items are not converted.
									If sourceItemNo >= sourceItemIndexCnt Then Exit For
									' The existing destination object is overwritten in place,
									' which is why the return value can be ignored.
									ConvertItem(sourceItem, .Item(sourceItemIndex(sourceItemNo)))
									sourceItemNo += 1
							End Select
						Next
					End If
				End If
			End With

			' Returns 0 when the start index is past the end or when no destination item is
			' flagged.
			Return sourceItemNo
		End Function
		''' <summary>
		'''  1-1.トラック情報
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CTrackInfo, ByVal dest As DstUserAuth.CTrackInfo) As DstUserAuth.CTrackInfo
			' Returns before touching dest, so a reused destination is left as it was.
			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New DstUserAuth.CTrackInfo
			End If

			Dim i As Integer

			' TrackSetting always gets a new object because Nothing is passed, replacing any
			' object a reused dest already held. ConvertTrackSetting reads source.TrackSetting
			' members directly, so that value must be set.
			With dest
				'【対象】トラック設定
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

				'【対象】トラックカウンター
				If source.TrackCounter IsNot Nothing Then
					' When source.TrackCounter is Nothing, dest.TrackCounter is not assigned at
					' all, so a reused dest keeps its old counter.
					.TrackCounter = New DstParameter.CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID												'トラックID
						.TrackType = source.TrackCounter.TrackType											'トラック種別

						'【対象】総合カウンター
						i = 0
						' Each list is rebuilt empty before filling, so converting into a reused
						' dest does not add to entries already there.
						.TotalCounterList = New DstParameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
						Next

						'【対象】コピーカウンター
						.CopyCounterList = New DstParameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
						Next

						'【対象】プリントカウンター
						.PrintCounterList = New DstParameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
						Next

						'【対象】送信／ＦＡＸカウンター
						.ScanFaxCounterList = New DstParameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
						Next

						'【対象】用紙サイズ別カウンタ
						.TotalSizeCounterList = New DstParameter.CSizeCounterCollection
						For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
						Next
					End With
				End If

				'管理：編集フラグ（Unchangeの場合も設定）
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				'管理：カウンタクリア実行フラグ
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest
		End Function

		''' <summary>
		'''  【対象】トラック設定
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As SrcParameter.CTrackSetting, ByRef dest As DstParameter.CTrackSetting) As DstParameter.CTrackSetting
			' dest is ByRef, so an object created here is also written back to the caller's
			' variable. The nested groups below (TotalPrint, BwPrint and the rest) are assigned
			' into rather than created, so the destination must already hold them.
			If dest Is Nothing Then
				dest = New DstParameter.CTrackSetting
			End If

			With dest
				.TrackID = source.TrackID													'トラックＩＤ
				.TrackType = source.TrackType												'トラック種別

				.TrackName = source.TrackName												'トラック名称
				.TrackInfo = source.TrackInfo												'トラック情報
				.EnableTrackPassword = source.EnableTrackPassword							'トラックパスワード 有効／無効
				.TrackPassword = source.TrackPassword										'トラックパスワード

				With .TotalPrint															'（カラー＆白黒）印刷枚数制限
					.Limit = source.TotalPrint.Limit											'制限枚数
					.IsLimitOn = source.TotalPrint.IsLimitOn									'制限開始
				End With

				With .BwPrint																'白黒印刷枚数制限
					.IsLimitOn = source.BwPrint.IsLimitOn									'制限開始
					.IsPrint = source.BwPrint.IsPrint										'印刷可能
					.Limit = source.BwPrint.Limit											'制限枚数
				End With

				With .ColorPrint															'カラー印刷枚数制限
					.IsLimitOn = source.ColorPrint.IsLimitOn								'制限開始
					.IsPrint = source.ColorPrint.IsPrint									'印刷可能
					.Limit = source.ColorPrint.Limit										'制限枚数
				End With

				With .ColorSend																'カラー送信
					.IsSend = source.ColorSend.IsSend										'送信可能
				End With

				With .BoxNumberLimit														'ボックス数制限
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn							'制限開始
					.Limit = source.BoxNumberLimit.Limit									'制限枚数
					.LimitOn = source.BoxNumberLimit.LimitOn								'制限外部有効設定パスワード
					.LimitValue = source.BoxNumberLimit.LimitValue							'制限外部有効設定パスワード値
				End With

				With .FunctionLimit
					' Maps the two print permissions to copy, print-send and print modes. Both
					' allowed gives All, black-and-white only gives BlackOnly, color only also
					' gives All, and neither gives Off. Example: ColorPrint.IsPrint True with
					' BwPrint.IsPrint False gives All for all three.
					If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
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

					' Fax-send and scan are never Off: a source without color send gives
					' BlackOnly.
					If source.ColorSend.IsSend Then
						.EnableFaxSend2 = "All"
						.EnableScan2 = "All"
					Else
						.EnableFaxSend2 = "BlackOnly"
						.EnableScan2 = "BlackOnly"
					End If
				End With

				' Both custom patterns are always disabled, whatever the source holds.
				With .CopyCustomPattern														'カスタムパターン1-8
					.IsEnable = False														'有効/無効
				End With

				With .ScanCustomPattern														'カスタムパターン1-8
					.IsEnable = False														'有効/無効
				End With
			End With

			Return dest
		End Function

		''' <summary>
		'''  【対象】総合カウンター
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As SrcParameter.CTypeCounter, ByRef dest As DstParameter.CTypeCounter) As DstParameter.CTypeCounter
			' Copies only CounterType and Count; as with the other converters, a Nothing dest is
			' replaced by a new object and written back through ByRef.
			If dest Is Nothing Then
				dest = New DstParameter.CTypeCounter
			End If

			With dest
				.CounterType = source.CounterType											'機能
				.Count = source.Count														'枚数
			End With

			Return dest
		End Function

		''' <summary>
		'''  【対象】用紙サイズ別カウンタ
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As SrcParameter.CSizeCounter, ByRef dest As DstParameter.CSizeCounter) As DstParameter.CSizeCounter
			' Copies only SizeCode and Count, creating the destination when dest is Nothing.
			If dest Is Nothing Then
				dest = New DstParameter.CSizeCounter
			End If

			With dest
				.SizeCode = source.SizeCode											'用紙サイズコード
				.Count = source.Count										'枚数
			End With

			Return dest
		End Function

	End Class
End Namespace
