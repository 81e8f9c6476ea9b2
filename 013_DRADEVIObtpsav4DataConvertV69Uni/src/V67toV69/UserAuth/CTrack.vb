' Converts user-authentication track records from the V67 data objects into the V69 data objects,
' either into a new collection or by overwriting selected entries of an existing one.
' CreateCollection and MoveCollection pass each record to ConvertItem. ConvertItem copies the
' setting through ConvertTrackSetting and rebuilds each counter list through ConvertTypeCounter
' and ConvertSizeCounter. The IsMonochrome flag is handed down unchanged, and only
' ConvertTrackSetting changes values because of it.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V67toV69.Common
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67
Imports V69 = DRADEVIO.bt.psa.v4.DataObjectV69

Namespace V67toV69.UserAuth
	''' <summary>
	''' All members are Shared and the class holds no fields, so calls share no state and work only
	''' on their arguments.
	''' </summary>
	Public Class CTrack

#Region "Function"

#Region "Public"

#Region "CreateCollection"
		''' <summary>
		''' ソース内容をコピーして新しいインスタンスを生成する
		''' </summary>
		''' <param name="sourceList">コピー元コレクション</param>
		''' <returns>生成されたコレクション</returns>
		''' <remarks>
		''' </remarks>
		Public Shared Function CreateCollection( _
		 ByVal sourceList As V67.Device.UserAuth.CTrackInfoCollection _
		 , ByVal IsMonochrome As Boolean _
		 ) As CTrackInfoCollection
			Dim dest As New CTrackInfoCollection
			' Each source item becomes a fresh CTrackInfo, in source order, because ConvertItem is
			' given no destination.
			For Each info As V67.Device.UserAuth.CTrackInfo In sourceList
				dest.Add(ConvertItem(info, Nothing, IsMonochrome))
			Next
			Return dest
		End Function
#End Region

#Region "MoveCollection"
		''' <summary>
		''' ソース内容を既存のコレクションにコピーする
		''' </summary>
		''' <param name="sourceList">コピー元コレクション</param>
		''' <param name="destList">コピー先コレクション</param>
		''' <param name="intStartIndex">コピー先開始インデックス</param>
		''' <returns>移動した件数</returns>
		''' <remarks>
		''' </remarks>
		Public Shared Function MoveCollection( _
		 ByVal sourceList As V67.Device.UserAuth.CTrackInfoCollection _
		 , ByRef destList As CTrackInfoCollection _
		 , ByVal intStartIndex As Integer _
		 , ByVal IsMonochrome As Boolean _
		 ) As Integer

			Dim intIndex As Integer
			Dim intCtr As Integer
			' Holds the destination indexes that may be overwritten, in ascending order, and grows
			' by one slot per match.
			Dim intEditFlask() As Integer = Nothing
			intCtr = 0
			Dim intConvCtr As Integer = 0

			With destList
				' Nothing is updated unless intStartIndex is at most Count - 1. Otherwise the method
				' returns 0 and destList is left as it is.
				If intStartIndex <= .Count - 1 Then
					'更新対象のindexをリストに登録
					For intIndex = intStartIndex To .Count - 1
						' Only Modified or Registered entries at or after intStartIndex become
						' targets. Entries with any other flag keep their contents.
						Select Case .Item(intIndex).EditFlag
							Case V69.Device.Common.CEnumDefine.EEditFlag.Modified _
							 , V69.Device.Common.CEnumDefine.EEditFlag.Registered '変更有 or 未変更

								ReDim Preserve intEditFlask(intCtr)
								intEditFlask(intCtr) = intIndex
								intCtr += 1
						End Select
					Next
					'変更対象が無ければ終了
					If intCtr > 0 Then
						'編集対象を変換
						For Each info As V67.Device.UserAuth.CTrackInfo In sourceList
							' Source entries flagged Deleted, Modified or Appended are paired in
							' order with the collected targets. For example, target indexes [0, 2]
							' and source flags [Appended, Registered, Modified, Deleted] give
							' source 0 to index 0 and source 2 to index 2. Source 3 then hits the
							' limit, so the result is 2.
							Select Case info.EditFlag
								Case V67.Device.Common.CEnumDefine.EEditFlag.Deleted _
								 , V67.Device.Common.CEnumDefine.EEditFlag.Modified _
								 , V67.Device.Common.CEnumDefine.EEditFlag.Appended '削除 or 変更 or 追加フラグ有

									' Stops when every collected target has been used, so surplus
									' source entries are ignored.
									If intConvCtr >= intCtr Then Exit For
									' The existing destination object is changed in place, so the
									' returned reference is not needed.
									ConvertItem(info, .Item(intEditFlask(intConvCtr)), IsMonochrome)
									intConvCtr += 1
							End Select
						Next
					End If
				End If
			End With
			' The count of overwritten destination entries. It is 0 when the start index is out of
			' range or no target was found.
			Return intConvCtr
		End Function
#End Region

#End Region

#Region "Private"

#Region "ConvertItem"
		''' <summary>
		''' アイテム単位の変換処理
		''' </summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <remarks>
		''' </remarks>
		Public Shared Function ConvertItem( _
		 ByVal source As V67.Device.UserAuth.CTrackInfo _
		 , ByVal dest As CTrackInfo _
		 , ByVal IsMonochrome As Boolean _
		 ) As CTrackInfo
			Dim intIndex As Integer

			' A Nothing source returns Nothing and leaves dest untouched.
			If source Is Nothing Then Return Nothing

			If dest Is Nothing Then
				' A new item is created on the CreateCollection path. MoveCollection passes an
				' existing item instead.
				dest = New CTrackInfo
			End If
			With dest
				' Nothing is passed here, so TrackSetting is always replaced by a new object
				' rather than updated in place.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
				' When the source has no counter, dest keeps whatever TrackCounter it already had.
				If Not source.TrackCounter Is Nothing Then
					' A new counter replaces any existing one, so its lists are rebuilt from the
					' source and not merged.
					.TrackCounter = New CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						'Total
						intIndex = 0
						.TotalCounterList = New CTypeCounterCollection
						' Each list is copied index by index in order. An empty source list gives
						' an empty collection.
						For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intIndex), Nothing))
						Next
						'Copy
						.CopyCounterList = New CTypeCounterCollection
						For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intIndex), Nothing))
						Next
						'Print
						.PrintCounterList = New CTypeCounterCollection
						For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intIndex), Nothing))
						Next
						'ScanFax
						.ScanFaxCounterList = New CTypeCounterCollection
						For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intIndex), Nothing))
						Next

						'サイズカウンタ
						.TotalSizeCounterList = New CSizeCounterCollection
						For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intIndex), Nothing))
						Next
					End With
				End If
				' The edit flag goes through the shared helper because the V67 and V69 flag enums
				' are different types.
				.EditFlag = V67toV69.Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With
			Return dest
		End Function

		''' <summary>
		''' The source and its nested groups must not be Nothing, because their members are read
		''' directly. The setting groups on dest are written through With, so they must already
		''' exist on dest.
		''' </summary>
		Public Shared Function ConvertTrackSetting( _
		 ByVal source As V67.Device.UserAuth.Parameter.CTrackSetting _
		 , ByRef dest As V69.Device.UserAuth.Parameter.CTrackSetting _
		 , ByVal IsMonochrome As Boolean _
		 ) As V69.Device.UserAuth.Parameter.CTrackSetting
			' dest is ByRef, so a caller passing a variable also receives the new instance.
			If dest Is Nothing Then
				dest = New V69.Device.UserAuth.Parameter.CTrackSetting
			End If
			With dest
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword
				.AccountStop = source.AccountStop

				'Print& Save Limit
				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With

				'Black Limit
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With

				'Color Limit
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With

				'Color Send
				With .ColorSend
					.IsSend = source.ColorSend.IsSend
				End With

				'BoxNumberLimit
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With

				'機能制限
				With .FunctionLimit
					.IsEnableBox = source.FunctionLimit.IsEnableBox
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
					.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
					.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
					.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
					.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
					.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
					.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
					.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
					' For a colour target, the three values are copied unchanged.
					If Not IsMonochrome Then
						.EnableCopy2 = source.FunctionLimit.EnableCopy2
						.EnablePrint2 = source.FunctionLimit.EnablePrint2
						.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
					Else
						' For a monochrome target, "BlackOnly" becomes "All" and any other value
						' is copied. For example, "BlackOnly" with IsMonochrome True is stored as
						' "All".
						If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
							.EnableCopy2 = "All"
						Else
							.EnableCopy2 = source.FunctionLimit.EnableCopy2
						End If
						If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
							.EnablePrint2 = "All"
						Else
							.EnablePrint2 = source.FunctionLimit.EnablePrint2
						End If
						If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
							.EnablePrintSend2 = "All"
						Else
							.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
						End If
					End If
					' Scan and fax send are copied whatever IsMonochrome is.
					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With

			End With
			Return dest
		End Function

		''' <summary>
		''' Copies the counter type and count, creating dest when it is Nothing. A Nothing source
		''' raises an error when its members are read.
		''' </summary>
		Public Shared Function ConvertTypeCounter( _
		 ByVal source As V67.Device.UserAuth.Parameter.CTypeCounter _
		 , ByRef dest As V69.Device.UserAuth.Parameter.CTypeCounter _
		 ) As V69.Device.UserAuth.Parameter.CTypeCounter
			If dest Is Nothing Then
				dest = New V69.Device.UserAuth.Parameter.CTypeCounter
			End If
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function

		''' <summary>
		''' Copies the size code and count in the same way as ConvertTypeCounter.
		''' </summary>
		Public Shared Function ConvertSizeCounter( _
		 ByVal source As V67.Device.UserAuth.Parameter.CSizeCounter _
		 , ByRef dest As V69.Device.UserAuth.Parameter.CSizeCounter _
		 ) As V69.Device.UserAuth.Parameter.CSizeCounter
			If dest Is Nothing Then
				dest = New V69.Device.UserAuth.Parameter.CSizeCounter
			End If
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest
		End Function
#End Region

#End Region

#End Region

	End Class
End Namespace
