' Converts V42 user-auth track records, each holding track settings and usage counters, into their
' V65 counterparts. CreateCollection builds a new V65 collection, while MoveCollection writes into
' existing V65 entries that are marked modified or appended from a start index onward. Both send
' each item through ConvertItem, which uses ConvertTrackSetting for the settings and
' ConvertTypeCounter or ConvertSizeCounter for each counter list. The monochrome flag changes only
' how the V65 function limits are derived from the V42 print and send permissions.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V42toV65.Common.CCommon
Namespace V42toV65.UserAuth

	Public Class CTrack

#Region "Methods を選択してください"

		''' <summary>
		''' Passes Nothing as the destination, so every source item becomes a new V65 object, and
		''' the result has as many entries as the source, in the same order.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV65.Device.UserAuth.CTrackInfoCollection
			Dim resultList As New DataObjectV65.Device.UserAuth.CTrackInfoCollection '変換後データプロパティ
			For Each sourceItem As DataObjectV42.Device.UserAuth.CTrackInfo In sourceList
				resultList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
			Next
			Return resultList
		End Function

		''' <summary>
		''' Returns how many destination entries were overwritten. Example: five destination
		''' entries, start index 2, and entries 2 and 4 flagged Modified or Appended give
		''' ownerIndexList {2, 4}. With three eligible source items, the first two go to entries 2
		''' and 4, the third ends the loop, and the result is 2.
		''' </summary>
		Public Shared Function MoveCollection( _
			ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection, _
			ByRef destList As DataObjectV65.Device.UserAuth.CTrackInfoCollection, _
			ByVal intStartIndex As Integer, _
			ByVal IsMonochrome As Boolean) As Integer

			' 変数宣言
			Dim i As Integer

			' Destination indices of the writable entries, in ascending order, grown by one
			' element at a time with ReDim Preserve.
			Dim ownerIndexList() As Integer
			Dim detailCountMax As Integer  ' 編集対象詳細数
			Dim detailCount As Integer  '詳細のカウント

			' 変数初期化
			ownerIndexList = Nothing
			detailCountMax = 0
			detailCount = 0

			With destList
				' 配列の適正チェック
				' 記録先の編集状態と追加されるデータをチェック。更新＆追加の回数分を配列数に設定
				If intStartIndex <= .Count - 1 Then
					For i = intStartIndex To .Count - 1
						Select Case .Item(i).EditFlag
							Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified, _
								 DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
								ReDim Preserve ownerIndexList(detailCountMax)
								ownerIndexList(detailCountMax) = i
								detailCountMax += 1
						End Select
					Next

					' 次データが存在 AND 詳細数 > 0 なら、データをコピー
					If detailCountMax > 0 Then

						Dim destItem As DataObjectV65.Device.UserAuth.CTrackInfo
						' Source items flagged Original, Delete or Update each take the next
						' collected slot in order. Other flags are skipped and do not use a slot.
						' Such source items beyond the marked destination entries are not written.
						For Each sourceItem As DataObjectV42.Device.UserAuth.CTrackInfo In sourceList
							Select Case sourceItem.EditFlag
								Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
									 DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted, _
									 DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
									If detailCount >= detailCountMax Then Exit For
									' ConvertItem fills the existing object in place, so its
									' return value is not needed and the entry keeps its position
									' in the collection. Its EditFlag is then replaced by the
									' mapped source flag.
									destItem = .Item(ownerIndexList(detailCount))
									ConvertItem(sourceItem, destItem, IsMonochrome)
									detailCount += 1
							End Select
						Next
					End If
				End If
			End With

			Return detailCount

		End Function

		''' <summary>
		''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new object when dest
		''' is Nothing. TrackSetting is always replaced by a fresh object. TrackCounter is replaced
		''' only when the source has one, so a reused dest keeps its old counters when the source
		''' has none.
		''' </summary>
		Public Shared Function ConvertItem( _
			ByVal source As DataObjectV42.Device.UserAuth.CTrackInfo, _
			ByVal dest As DataObjectV65.Device.UserAuth.CTrackInfo, _
			ByVal IsMonochorme As Boolean) As DataObjectV65.Device.UserAuth.CTrackInfo

			If source Is Nothing Then Return Nothing
			If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.CTrackInfo
			Dim intIndex As Integer

			With dest

				.TrackSetting = ConvertTrackSetting( _
					source.TrackSetting, _
					Nothing, _
					IsMonochorme)

				If Not source.TrackCounter Is Nothing Then
					' A new counter object is built rather than merged, so counts already in dest
					' are discarded. Each of the five lists is rebuilt in the source order.
					.TrackCounter = New DataObjectV65.Device.UserAuth.Parameter.CTrackCounter
					With .TrackCounter

						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						intIndex = 0
						.TotalCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add( _
								ConvertTypeCounter( _
									source.TrackCounter.TotalCounterList(intIndex), _
									Nothing))
						Next

						.CopyCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add( _
								ConvertTypeCounter( _
									source.TrackCounter.CopyCounterList(intIndex), _
									Nothing))
						Next

						.PrintCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add( _
								ConvertTypeCounter( _
									source.TrackCounter.PrintCounterList(intIndex), _
									Nothing))
						Next

						.ScanFaxCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add( _
								ConvertTypeCounter( _
									source.TrackCounter.ScanFaxCounterList(intIndex), _
									Nothing))
						Next

						.TotalSizeCounterList = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounterCollection
						For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add( _
								ConvertSizeCounter( _
									source.TrackCounter.TotalSizeCounterList(intIndex), _
									Nothing))
						Next

					End With
				End If

				' Set after the data is copied. It overwrites any flag dest already had, including
				' the mark MoveCollection used to pick it.
				.EditFlag = GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With
			Return dest
		End Function

		''' <summary>
		''' Most settings are copied field by field. FunctionLimit has no direct source field and is
		''' derived from the print and send permissions, while both custom patterns are always
		''' switched off. Because dest is ByRef, a caller passing a Nothing variable gets the new
		''' object back in it.
		''' </summary>
		Public Shared Function ConvertTrackSetting( _
			ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting, _
			ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting, _
			ByVal IsMonochrome As Boolean) As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting

			If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.Parameter.CTrackSetting
			With dest
				.TrackID = source.TrackID

				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword
				.AccountStop = source.AccountStop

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
					' Colour-capable case. Any colour print permission gives "All" for copy, scan
					' and print. Black print alone gives "BlackOnly", and no print permission
					' gives "Off". For example, ColorPrint.IsPrint True with BwPrint.IsPrint False
					' still gives "All".
					If False = IsMonochrome Then
						If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
							.EnableCopy2 = "All"
							.EnableScan2 = "All"
							.EnablePrint2 = "All"
						ElseIf False = source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
							.EnableCopy2 = "BlackOnly"
							.EnableScan2 = "BlackOnly"
							.EnablePrint2 = "BlackOnly"
						ElseIf True = source.ColorPrint.IsPrint AndAlso False = source.BwPrint.IsPrint Then
							.EnableCopy2 = "All"
							.EnableScan2 = "All"
							.EnablePrint2 = "All"
						Else
							.EnableCopy2 = "Off"
							.EnableScan2 = "Off"
							.EnablePrint2 = "Off"
						End If
						' Fax and print sending are never "Off" here: they are "All" with colour
						' send and "BlackOnly" without it.
						If True = source.ColorSend.IsSend Then
							.EnableFaxSend2 = "All"
							.EnablePrintSend2 = "All"
						Else
							.EnableFaxSend2 = "BlackOnly"
							.EnablePrintSend2 = "BlackOnly"
						End If
					Else
						' Monochrome case. The colour print permission is ignored, and BwPrint
						' alone decides copy, print and print-send, giving "All" or "Off".
						If source.BwPrint.IsPrint Then
							.EnableCopy2 = "All"
							.EnablePrintSend2 = "All"
							.EnablePrint2 = "All"
						Else
							.EnableCopy2 = "Off"
							.EnablePrintSend2 = "Off"
							.EnablePrint2 = "Off"
						End If
						' Unlike the colour case, scan follows the colour send permission together
						' with fax send, not the print permissions.
						If True = source.ColorSend.IsSend Then
							.EnableFaxSend2 = "All"
							.EnableScan2 = "All"
						Else
							.EnableFaxSend2 = "BlackOnly"
							.EnableScan2 = "BlackOnly"
						End If
					End If
				End With

				' Custom patterns are disabled whatever the source holds.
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
		''' Copies the counter type and count. A Nothing dest variable receives the new object
		''' through ByRef.
		''' </summary>
		Public Shared Function ConvertTypeCounter( _
			ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, _
			ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter

			If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function

		''' <summary>
		''' Copies the paper size code and count. As with type counters, a Nothing dest is replaced
		''' by a new object that is also returned.
		''' </summary>
		Public Shared Function ConvertSizeCounter( _
			ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, _
			ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter

			If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest
		End Function

#End Region

	End Class

End Namespace
