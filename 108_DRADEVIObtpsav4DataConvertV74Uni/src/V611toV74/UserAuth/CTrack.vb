Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V611toV74.Common
Imports CTrackInfoV611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfo
Imports CTrackInfoV74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo
Imports CTrackInfoCollectionV611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfoCollection
Imports CTrackInfoCollectionV74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection
Imports CTrackSettingV611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTrackSetting
Imports CTrackSettingV74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
Imports EEditFlagV611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag
Imports EEditFlagV74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag

Namespace V611toV74.UserAuth
	''' <summary>
	''' CTrackからCTrackへの変換を行う処理を記述します。
	''' </summary>
	Public Class CTrack
		''' <summary>
		''' CTrackInfoCollection(V6.11)からCTrackInfoCollection(V7.4)への変換を行います。
		''' </summary>
		''' <param name="sourceList">変換元クラス。</param>
		''' <param name="IsMonochrome">管理モード。</param>
		''' <returns>変換後クラス。</returns>
		Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollectionV611, ByVal IsMonochrome As Boolean) As CTrackInfoCollectionV74
			' Passing Nothing as the target makes ConvertItem allocate a new V7.4 item for each
			' source entry, so the result keeps the source order and has one element per source
			' element; a Nothing source entry adds Nothing.
			Dim dest As New CTrackInfoCollectionV74

			For Each sourceItem As CTrackInfoV611 In sourceList
				dest.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
			Next
			Return dest
		End Function

		''' <summary>
		''' CTrackInfoCollection(V6.11)からCTrackInfoCollection(V7.4)への変換を行います。
		''' </summary>
		''' <param name="sourceList">変換元クラス。</param>
		''' <param name="destList">変換後クラス。</param>
		''' <param name="intStartIndex">変換先の開始インデックス</param>
		''' <param name="IsMonochrome">管理モード。</param>
		''' <returns>変換できた数</returns>
		Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollectionV611, ByRef destList As CTrackInfoCollectionV74, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
			' arr holds the destination indices that may be overwritten, cnt is how many were
			' found, and ccnt counts the conversions actually written, which is also the return
			' value.
			Dim arr() As Integer = Nothing
			Dim cnt As Integer = 0
			Dim ccnt As Integer = 0

			' Nothing is written and 0 is returned when intStartIndex is past the last index.
			If (intStartIndex <= destList.Count - 1) Then
				' For example, destination flags [Registered, Appended, Modified, Appended] with
				' intStartIndex 1 give arr = {1, 2, 3} and cnt = 3; index 0 is never considered.
				For i As Integer = intStartIndex To destList.Count - 1
					Select Case destList.Item(i).EditFlag
						Case EEditFlagV74.Appended, EEditFlagV74.Modified
							' The array grows by one element per match and stays Nothing when no
							' slot qualifies, which is why the cnt check below guards its use.
							ReDim Preserve arr(cnt)
							arr(cnt) = i
							cnt = cnt + 1
						Case Else
					End Select
				Next
				If (cnt > 0) Then
					For Each sourceItem As CTrackInfoV611 In sourceList
						Select Case sourceItem.EditFlag
							' Source entries with any other flag are skipped without using up a
							' slot; with three slots and five qualifying sources, only the first
							' three sources are written and 3 is returned.
							Case EEditFlagV611.Appended, EEditFlagV611.Registered, EEditFlagV611.Modified
								' Each qualifying source entry fills the next collected slot in
								' ascending index order. The return value is ignored because
								' ConvertItem writes into the existing target object. Qualifying
								' items beyond the last slot are not converted.
								If ccnt >= cnt Then Exit For
								' ConvertItem also overwrites the slot's EditFlag with the
								' converted source flag, so the slot's earlier Appended or
								' Modified mark is replaced.
								ConvertItem(sourceItem, destList.Item(arr(ccnt)), IsMonochrome)
								ccnt = ccnt + 1
							Case Else
						End Select
					Next
				End If
			End If
			' The result never exceeds cnt and can be compared with the number of qualifying
			' source entries to detect leftovers.
			Return ccnt
		End Function

		''' <summary>
		''' CTrackInfo(V6.11)からCTrackInfo(V7.4)へ各プロパティーを
		''' 変換します。
		''' </summary>
		''' <param name="source">変換元クラス。</param>
		''' <param name="dest">変換後クラス。</param>
		''' <param name="IsMonochrome">管理モード。</param>
		''' <returns>変換後クラス。</returns>
		Public Shared Function ConvertItem(ByVal source As CTrackInfoV611, ByVal dest As CTrackInfoV74, ByVal IsMonochrome As Boolean) As CTrackInfoV74
			' A Nothing source returns Nothing and leaves any supplied dest untouched.
			If source Is Nothing Then
				Return Nothing
			End If

			' When dest is supplied, it is updated in place and the same reference is returned,
			' which MoveCollection relies on.
			If dest Is Nothing Then
				dest = New CTrackInfoV74
			End If

			With dest
				' Nothing is passed, so a fresh setting object always replaces whatever setting
				' dest already held.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
				' When the source has no counter, dest keeps its current TrackCounter, so a reused
				' slot retains its old counters.
				If Not source.TrackCounter Is Nothing Then
					.TrackCounter = New CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType
						Dim cnt As Integer = 0
						'カラー総数
						.TotalCounterList = New CTypeCounterCollection
						For cnt = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(cnt), Nothing))
						Next
						'カラーコピー数
						.CopyCounterList = New CTypeCounterCollection
						For cnt = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(cnt), Nothing))
						Next
						'カラー印刷数
						.PrintCounterList = New CTypeCounterCollection
						For cnt = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(cnt), Nothing))
						Next
						'スキャンFAX数
						.ScanFaxCounterList = New CTypeCounterCollection
						For cnt = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(cnt), Nothing))
						Next

						'総数用記録紙サイズ別枚数
						.TotalSizeCounterList = New CSizeCounterCollection
						For cnt = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(cnt), Nothing))
						Next
					End With
				End If
				' The V6.11 flag is passed through CCommon.GetEditFlag to obtain the V7.4 value
				' rather than being assigned directly.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With
			Return dest
		End Function

#Region "トラック情報設定(CTrackSetting)の変換"
		''' <summary>
		''' CTrackSetting(V6.11)からCTrackSetting(V7.4)への変換を行います。
		''' </summary>
		''' <param name="source">変換元クラス。</param>
		''' <param name="dest">変換後クラス。</param>
		''' <param name="IsMonochrome">管理モード。</param>
		''' <returns>変換後クラス。</returns>
		Public Shared Function ConvertTrackSetting(ByVal source As CTrackSettingV611, ByRef dest As CTrackSettingV74, ByVal IsMonochrome As Boolean) As CTrackSettingV74

			' Because dest is ByRef, a caller passing a Nothing variable gets the new object
			' stored back into that variable as well as returned.
			If dest Is Nothing Then
				dest = New CTrackSettingV74
			End If

			With dest
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword
				'カウント未加算許可
				.AccountStop = source.AccountStop

				'総印刷枚数制限
				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With

				'モノクロ印刷可能設定(Scan to Me用）
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With

				'カラー印刷可能設定(Scan to Me用）
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With

				'カラー送信可能設定(Scan to Me用）
				.ColorSend.IsSend = source.ColorSend.IsSend

				'Box制限(Scan to Me用）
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

					'管理モード制御
					If (IsMonochrome = False) Then

						.EnableCopy2 = source.FunctionLimit.EnableCopy2
						.EnablePrint2 = source.FunctionLimit.EnablePrint2
						.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
					Else
						'カラー許可、モノクロ許可に変換
						If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
							.EnableCopy2 = "All"
						Else
							.EnableCopy2 = source.FunctionLimit.EnableCopy2
						End If
						'カラー許可、モノクロ許可に変換
						If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
							.EnablePrint2 = "All"
						Else
							.EnablePrint2 = source.FunctionLimit.EnablePrint2
						End If
						'カラー許可、モノクロ許可に変換
						If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
							.EnablePrintSend2 = "All"
						Else
							.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
						End If
					End If

					' Scan and fax-send limits are copied the same way in both modes.
					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With
			End With
			Return dest
		End Function
#End Region

		''' <summary>
		''' CTypeCounter(V6.11)からCTypeCounter(V7.4)への変換を行います。
		''' </summary>
		''' <param name="source">変換元クラス。</param>
		''' <param name="dest">変換後クラス。</param>
		''' <returns>変換後クラス。</returns>
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
			' The supplied counter is reused when given; otherwise a new one is created and stored
			' back through the ByRef parameter. Only CounterType and Count are carried over.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function

		''' <summary>
		''' CSizeCounter(V6.11)からCSizeCounter(V7.4)への変換を行います。
		''' </summary>
		''' <param name="source">変換元クラス。</param>
		''' <param name="dest">変換後クラス。</param>
		''' <returns>変換後クラス。</returns>
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
			' The supplied counter is reused when given; otherwise a new one is created and stored
			' back through the ByRef parameter. Only SizeCode and Count are carried over.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest
		End Function

	End Class

End Namespace
