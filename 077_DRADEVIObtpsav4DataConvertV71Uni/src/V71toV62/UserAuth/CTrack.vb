' Turns each V71 track entry into a V62 one, either into a new collection or into chosen slots of
' an existing one. CreateCollection and MoveCollection both hand each item to ConvertItem.
' ConvertItem builds the track setting through ConvertTrackSetting and rebuilds every counter list
' through ConvertTypeCounter and ConvertSizeCounter. The application option and the monochrome
' flag travel unchanged down this path and are used only in ConvertTrackSetting, where they decide
' whether colour function limits are narrowed to black only.
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71
Imports V62 = DRADEVIO.bt.psa.v4.DataObjectV62

Namespace V71toV62.UserAuth
	''' <summary>
	''' Converts V71 department tracking data, meaning settings, limits and counters, into the V62
	''' form. All members are shared and keep no state.
	''' </summary>
	Public Class CTrack

#Region "コレクション変換"

		''' -----------------------------------------------
		''' <summary>
		'''     引数のコレクションを新規作成し返します。
		''' </summary>
		''' <param name="sourceList">変換元コレクション</param>
		''' <returns>変換先コレクション</returns>
		''' ''' <remarks></remarks>
		''' -----------------------------------------------
		Public Shared Function CreateCollection(ByVal sourceList As V71.Device.UserAuth.CTrackInfoCollection _
																   , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
																   , ByVal IsMonochrome As Boolean _
																   ) As V62.Device.UserAuth.CTrackInfoCollection

			' Every source item gets a new V62 entry in the same order. A Nothing item makes
			' ConvertItem return Nothing, which is added as is, so the result count always equals
			' the source count.
			Dim destList As New V62.Device.UserAuth.CTrackInfoCollection
			For Each item As V71.Device.UserAuth.CTrackInfo In sourceList
				destList.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
			Next

			Return destList

		End Function

		''' -----------------------------------------------
		''' <summary>
		'''     既存コレクションへの移送を行う
		''' </summary>
		''' <param name="sourceList">変換元コレクション</param>
		''' <param name="destList">変換先コレクション</param>
		''' <param name="intStartIndex">変換先コレクションの開始インデックス値</param>
		''' <returns>移送数</returns>
		''' <remarks>
		''' </remarks>
		''' -----------------------------------------------
		Public Shared Function MoveCollection(ByVal sourceList As V71.Device.UserAuth.CTrackInfoCollection _
																	  , ByRef destList As V62.Device.UserAuth.CTrackInfoCollection _
																	  , ByVal intStartIndex As Integer _
																	  , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
																	  , ByVal IsMonochrome As Boolean _
																	  ) As Integer

			' Slots are matched by position in two passes. First, the indexes of destination
			' entries from intStartIndex on that are flagged Modified or Appended are collected.
			' Then source entries flagged Modified, Appended or Registered are written into those
			' slots in order until either side runs out, and the number written is returned.
			Dim intIdx As Integer
			Dim intIndex() As Integer = Nothing
			Dim intCount As Integer = 0
			Dim intSetCount As Integer = 0

			' MoveCollection does nothing and returns 0 when intStartIndex is past the last
			' index of destList.
			If intStartIndex < destList.Count Then

				For intIdx = intStartIndex To destList.Count - 1

					Select Case destList(intIdx).EditFlag
						Case V62.Device.Common.CEnumDefine.EEditFlag.Modified _
						   , V62.Device.Common.CEnumDefine.EEditFlag.Appended
							' The index array grows by one element per matching slot, which keeps
							' the slots in order.
							ReDim Preserve intIndex(intCount)
							intIndex(intCount) = intIdx
							intCount += 1
					End Select

				Next

				' With no eligible destination slot, the source is not scanned and 0 is returned.
				If intCount > 0 Then
					For Each item As V71.Device.UserAuth.CTrackInfo In sourceList
						Select Case item.EditFlag
							Case V71.Device.Common.CEnumDefine.EEditFlag.Modified _
							   , V71.Device.Common.CEnumDefine.EEditFlag.Appended _
							   , V71.Device.Common.CEnumDefine.EEditFlag.Registered

								' Example: destination flags Registered, Modified, Appended,
								' Deleted with start 0 give slots 1 and 2. Source flags Deleted,
								' Registered, Modified, Appended then write source 1 into slot 1
								' and source 2 into slot 2. The next qualifying item reaches this
								' exit, and 2 is returned.
								If intSetCount >= intCount Then Exit For
								' The existing destination object is filled in place, so its
								' EditFlag is overwritten with the source item's converted flag.
								ConvertItem(item, destList(intIndex(intSetCount)), oAppOption, IsMonochrome)
								intSetCount += 1

						End Select
					Next
				End If
			End If

			Return intSetCount

		End Function

		''' -----------------------------------------------
		''' <summary>
		'''     引数の単一オブジェクトを変換して返します。
		''' </summary>
		''' <param name="source">変換元オブジェクト</param>
		''' <param name="dest">変換先オブジェクト</param>
		''' <returns>変換済みオブジェクト</returns>
		''' ''' <remarks></remarks>
		''' -----------------------------------------------
		Public Shared Function ConvertItem(ByVal source As V71.Device.UserAuth.CTrackInfo _
																 , ByVal dest As V62.Device.UserAuth.CTrackInfo _
																 , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
																 , ByVal IsMonochrome As Boolean _
																 ) As V62.Device.UserAuth.CTrackInfo

			Dim i As Integer

			' A Nothing source gives Nothing without touching dest.
			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New V62.Device.UserAuth.CTrackInfo
			End If

			' When dest is an existing entry, its TrackSetting is replaced by a newly built object
			' rather than filled in place, because Nothing is passed as the target.
			With dest

				'部分コンバータコール
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

				' Counters are converted only when the source has them; otherwise dest's
				' TrackCounter is left untouched.
				If Not source.TrackCounter Is Nothing Then

					.TrackCounter = New V62.Device.UserAuth.Parameter.CTrackCounter

					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						i = 0
						' Each of the five counter lists is built new, so its length equals the
						' source list's and old counter entries on dest are dropped. Every source
						' list must be non-Nothing, because its Count is read.
						.TotalCounterList = New V62.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
						Next

						.CopyCounterList = New V62.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
						Next

						.PrintCounterList = New V62.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
						Next

						.ScanFaxCounterList = New V62.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
						Next

						.TotalSizeCounterList = New V62.Device.UserAuth.Parameter.CSizeCounterCollection
						For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
						Next

					End With

				End If

				' The edit flag goes through GetEditFlag, which maps it member by member.
				.EditFlag = V71toV62.Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With

			Return dest

		End Function


		''' -----------------------------------------------
		''' <summary>
		'''     集計単位制限情報クラス取り出しサブルーチン
		''' </summary>
		''' <param name="source">集計単位制限情報</param>
		''' <param name="dest">集計単位制限情報（変換先）</param>
		''' <remarks></remarks>
		''' -----------------------------------------------
		Public Shared Function ConvertTrackSetting(ByVal source As V71.Device.UserAuth.Parameter.CTrackSetting _
														 , ByRef dest As V62.Device.UserAuth.Parameter.CTrackSetting _
														 , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
														 , ByVal IsMonochrome As Boolean _
														 ) As V62.Device.UserAuth.Parameter.CTrackSetting


			' dest is ByRef and is created when Nothing. Its nested limit objects (TotalPrint,
			' BwPrint, ColorPrint, ColorSend, BoxNumberLimit, FunctionLimit) are written through
			' but not created here.
			If dest Is Nothing Then dest = New V62.Device.UserAuth.Parameter.CTrackSetting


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
					.IsEnableBox = source.FunctionLimit.IsEnableBox
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
					.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
					.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
					.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
					.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
					.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
					.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
					.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

					' Narrowing applies only when the device is monochrome and the option does not
					' treat True as colour. In that case, "All" for copy, print or print-send
					' becomes "BlackOnly" and other values pass through. For example, EnableCopy2
					' "All" on a monochrome device becomes "BlackOnly" with the option False and
					' stays "All" with the option True.
					If IsMonochrome AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
						'複数台反映時のもののみ、紐付き情報がカラーであるものをモノクロに変換する(モノTrueが'Trueにのっとりカラーの場合)
						If source.FunctionLimit.EnableCopy2 = "All" Then
							.EnableCopy2 = "BlackOnly"
						Else
							.EnableCopy2 = source.FunctionLimit.EnableCopy2
						End If

						If source.FunctionLimit.EnablePrint2 = "All" Then
							.EnablePrint2 = "BlackOnly"
						Else
							.EnablePrint2 = source.FunctionLimit.EnablePrint2
						End If

						If source.FunctionLimit.EnablePrintSend2 = "All" Then
							.EnablePrintSend2 = "BlackOnly"
						Else
							.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
						End If
					Else
						'通常ケース
						.EnableCopy2 = source.FunctionLimit.EnableCopy2
						.EnablePrint2 = source.FunctionLimit.EnablePrint2
						.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
					End If


					' Scan and fax send limits are never narrowed, whatever the monochrome flag.
					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

				End With

			End With

			Return dest

		End Function


		''' -----------------------------------------------
		''' <summary>
		'''     機能別回数取り出しクラス取り出しサブルーチン
		''' </summary>
		''' <param name="source">機能別回数取り出しクラス</param>
		''' <returns>機能別回数取り出しクラス</returns>
		''' <remarks></remarks>
		''' -----------------------------------------------
		Public Shared Function ConvertTypeCounter( _
						ByVal source As V71.Device.UserAuth.Parameter.CTypeCounter _
					  , ByRef dest As V62.Device.UserAuth.Parameter.CTypeCounter _
				  ) As V62.Device.UserAuth.Parameter.CTypeCounter

			' Creates the counter when dest is Nothing, as every call from ConvertItem requests,
			' then copies its type and count unchanged.
			If dest Is Nothing Then dest = New V62.Device.UserAuth.Parameter.CTypeCounter

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function


		''' -----------------------------------------------
		''' <summary>
		'''     集計対象印刷枚数設定情報クラス取り出しサブルーチン
		''' </summary>
		''' <param name="source">集計対象印刷枚数設定情報</param>
		''' <param name="dest">集計対象印刷枚数設定情報</param>
		''' <returns>集計対象印刷枚数設定情報</returns>
		''' <remarks></remarks>
		''' -----------------------------------------------
		Public Shared Function ConvertSizeCounter( _
					  ByVal source As V71.Device.UserAuth.Parameter.CSizeCounter _
				    , ByRef dest As V62.Device.UserAuth.Parameter.CSizeCounter _
				  ) As V62.Device.UserAuth.Parameter.CSizeCounter

			' Follows the same pattern as ConvertTypeCounter, copying a paper size code and its
			' count.
			If dest Is Nothing Then dest = New V62.Device.UserAuth.Parameter.CSizeCounter

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function

#End Region

	End Class
End Namespace
