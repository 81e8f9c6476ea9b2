' Converts track records from the DataObjectV66 model into the DataObjectV63 model.
' CreateCollection builds a new V63 collection with one converted entry per source item.
' MoveCollection instead overwrites existing V63 entries flagged Appended or Modified, pairing
' them in order with qualifying source items, and returns how many it wrote. Both paths go through
' ConvertItem, which converts the setting with ConvertTrackSetting and rebuilds the counter lists
' with ConvertTypeCounter and ConvertSizeCounter. IsMonochrome together with the application
' option decides whether "All" copy and print permissions are narrowed to "BlackOnly".
Imports DRADEVIO.bt.psa.v2

Namespace V66toV63.UserAuth
	'''<summary>
	'''トラックコンバート処理
	'''</summary>
	'''<remarks></remarks>
	Public Class CTrack

#Region "変換処理"

		'''<summary>
		'''トラッククラス変換処理
		'''</summary>
		'''<param name="sourceList">変換元</param>
		'''<param name="oAppOption">アプリケーションオプション情報</param>
		'''<returns>変換後</returns>
		'''<remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV66.Device.UserAuth.CTrackInfoCollection _
		  , ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.CTrackInfoCollection
			' The result has exactly one entry per source item, in source order; a Nothing source
			' item makes ConvertItem return Nothing, and that Nothing is what gets added.
			Dim dest As New DataObjectV63.Device.UserAuth.CTrackInfoCollection()

			For Each tmpSource As DataObjectV66.Device.UserAuth.CTrackInfo In sourceList
				' Passing Nothing as the destination makes ConvertItem create a fresh V63 item for
				' every source item.
				Call dest.Add(ConvertItem(tmpSource, Nothing, oAppOption, IsMonochrome))
			Next

			Return dest
		End Function

		''' <summary>
		''' 差分（変更・追加を抽出）
		''' </summary>
		''' <param name="sourceList">抽出元リスト</param>
		''' <param name="destList">更新先リスト</param>
		''' <param name="intStartIndex">比較開始インデックス</param>
		''' <param name="oAppOption">アプリケーションオプション情報</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV66.Device.UserAuth.CTrackInfoCollection _
		  , ByRef destList As DataObjectV63.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer _
		  , ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer

			Dim i As Integer
			' Holds the destList indexes that may be overwritten, in ascending order;
			' intCompareCount is its length and intResultCount counts how many of those slots have
			' been filled.
			Dim arrMasterCompare() As Integer = Nothing
			Dim intCompareCount As Integer = 0
			Dim intResultCount As Integer = 0

			' A start index past the last entry, which includes an empty destList, skips all work,
			' so the function returns 0.
			If intStartIndex <= (destList.Count - 1) Then
				For i = intStartIndex To destList.Count - 1
					Select Case destList(i).EditFlag
						Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended _
						  , DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
							' The array grows by one per matching entry. Example: with
							' intStartIndex 2 and entries 2 Appended, 3 Registered, 4 Modified,
							' the array ends as {2, 4} and intCompareCount is 2.
							ReDim Preserve arrMasterCompare(intCompareCount)
							arrMasterCompare(intCompareCount) = i
							intCompareCount = intCompareCount + 1
						Case Else
					End Select
				Next i

				' With no eligible slot, arrMasterCompare stays Nothing and is never indexed.
				If intCompareCount > 0 Then
					' The whole sourceList is scanned from its first item; intStartIndex limits
					' only destList.
					For Each tmpSource As DataObjectV66.Device.UserAuth.CTrackInfo In sourceList
						Select Case tmpSource.EditFlag
							Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered _
							  , DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended _
							  , DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
								' Once every slot is filled, any remaining source items are
								' ignored. If fewer source items qualify than there are slots, the
								' leftover slots stay untouched and the return value is smaller
								' than intCompareCount.
								If intResultCount >= intCompareCount Then Exit For
								' Pairing is by order of appearance: the n-th qualifying source
								' item goes into slot arrMasterCompare(n). In the example above,
								' the first two qualifying items overwrite entries 2 and 4 and the
								' function returns 2. ConvertItem fills the existing object in
								' place, so its return value is not needed here.
								Call ConvertItem(tmpSource, destList(arrMasterCompare(intResultCount)), oAppOption, IsMonochrome)
								intResultCount = intResultCount + 1
						End Select
					Next
				End If
			End If

			Return intResultCount

		End Function

		'''<summary>
		'''トラックインフォクラス個別変換処理
		'''</summary>
		''' <param name="source">変換元</param>
		'''<param name="dest">変換先</param>
		'''<param name="oAppOption">アプリケーションオプション情報</param>
		'''<returns>変換後</returns>
		'''<remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.UserAuth.CTrackInfo _
		  , ByVal dest As DataObjectV63.Device.UserAuth.CTrackInfo _
		  , ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.CTrackInfo

			' A Nothing source leaves any given destination untouched.
			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New DataObjectV63.Device.UserAuth.CTrackInfo()
			End If

			With dest
				' Nothing is passed as the destination, so a new setting object always replaces
				' the one on dest, even when dest is an existing entry.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
				' When the source has no counter, the destination's TrackCounter is not assigned
				' here, so a reused entry keeps whatever counter it already had.
				If (source.TrackCounter IsNot Nothing) Then
					' A new counter object is built each time, so existing counter lists are
					' replaced rather than merged.
					.TrackCounter = New DataObjectV63.Device.UserAuth.Parameter.CTrackCounter()
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType
						Dim i As Integer = 0
						.TotalCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
						' The loop runs to Count - 1, so an empty source list gives an empty
						' target collection. The same pattern repeats for the four lists below.
						For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
						Next
						.CopyCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
						Next
						.PrintCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
						Next
						.ScanFaxCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
						Next
						.TotalSizeCounterList = New DataObjectV63.Device.UserAuth.Parameter.CSizeCounterCollection
						For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
						Next
					End With
				End If
				' The V66 edit flag is translated to the V63 enumeration by
				' Common.CCommon.GetEditFlag rather than copied directly.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			' When a destination was passed in, this is that same object, now updated.
			Return dest
		End Function

		''' <summary>
		''' トラック設定クラス変換処理
		''' </summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <param name="oAppOption">アプリケーションオプション情報</param>
		''' <param name="IsMonochrome">モノクロ対象判定フラグ</param>
		''' <returns>変換後</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CTrackSetting _
		  , ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.Parameter.CTrackSetting
			' dest is ByRef, so the caller's variable also receives the new object when one is
			' created here.
			If dest Is Nothing Then
				dest = New DataObjectV63.Device.UserAuth.Parameter.CTrackSetting()
			End If

			With dest
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword
				.AccountStop = source.AccountStop
				' Limit and switch values are written into the sub-objects dest already holds
				' rather than into new ones.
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
				'Change start 2011/11/18
				'True/Falseを反転するロジックを削除
				'↓
				With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
				'↑
				'Change end   2011/11/18
				With .FunctionLimit
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    '▼▼▼　AccessPoint追加 2013/11/15　▼▼▼
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    '▲▲▲　AccessPoint追加 2013/11/15　▲▲▲
                    'モノクロエンジンの場合
                    If (IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor) Then
                        'コピー(トラック)
                        If (source.FunctionLimit.EnableCopy2 = "All") Then
                            ' Example: "All" becomes "BlackOnly". Any other value, such as
                            ' "BlackOnly" itself, falls through to the Else branch and is copied
                            ' unchanged. The print and print-and-send values below follow the same
                            ' rule.
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        'プリント(トラック)
                        If (source.FunctionLimit.EnablePrint2 = "All") Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        'プリント&Send(トラック)
                        If (source.FunctionLimit.EnablePrintSend2 = "All") Then
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                    ' Scan and fax-send permissions are copied as they are, whatever the
                    ' monochrome setting.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
			End With

			Return dest

		End Function

		''' <summary>
		''' タイプカウンタクラス変換処理
		''' </summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <returns>変換後</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter _
		  , ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter
			' ConvertItem always passes Nothing here, so each call from it yields a new counter
			' holding the source's type and count.
			If dest Is Nothing Then
				dest = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounter()
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function

		''' <summary>
		''' 用紙サイズ別カウンタクラス変換処理
		''' </summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <returns>変換後</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter _
		  , ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter
			' As with type counters, a Nothing destination gets a new object, and the size code
			' and count are copied into it one to one.
			If dest Is Nothing Then
				dest = New DataObjectV63.Device.UserAuth.Parameter.CSizeCounter()
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest

		End Function

#End Region

	End Class

End Namespace
