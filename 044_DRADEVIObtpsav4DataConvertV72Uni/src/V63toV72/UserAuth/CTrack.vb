' Converts user-authentication track data from the V63 data objects into their V72 counterparts,
' either as a brand-new collection or by writing into an existing V72 collection. CreateCollection
' and MoveCollection both pass each track through ConvertItem. ConvertItem rebuilds the track
' setting with ConvertTrackSetting and each counter list with ConvertTypeCounter or
' ConvertSizeCounter. The monochrome flag reaches ConvertTrackSetting, where it changes how
' colour-related function limits are carried over. Edit flags are translated through
' CCommon.GetEditFlag so the V72 side keeps the appended or modified state of each track.
Imports V63Auth = DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth
Imports V63Param = DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter
Imports V63Common = DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common
Imports V72Auth = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports V72Param = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports V72Common = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V63toV72.Common

Namespace V63toV72.UserAuth
	''' <summary>
	''' Track情報変換クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CTrack
		''' <summary>
		''' Trackコレクション作成
		''' </summary>
		''' <param name="sourceList">変換元Trackコレクション</param>
		''' <param name="IsMonochrome">機器の白黒フラグ</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As V63Auth.CTrackInfoCollection, _
												ByVal IsMonochrome As Boolean) As V72Auth.CTrackInfoCollection
			' The result is always a new collection holding one entry per source item, in source
			' order; an empty source gives an empty collection.
			Dim destList As New V72Auth.CTrackInfoCollection
			For Each item As V63Auth.CTrackInfo In sourceList
				' Passing Nothing as the destination makes ConvertItem build a fresh V72 track for
				' every element.
				destList.Add(ConvertItem(item, Nothing, IsMonochrome))
			Next
			Return destList
		End Function

		''' <summary>
		''' Trackコレクション移し替え
		''' </summary>
		''' <param name="sourceList">変換元Trackコレクション</param>
		''' <param name="destList">変換先Trackコレクション</param>
		''' <param name="intStartIndex">開始位置</param>
		''' <param name="IsMonochrome">機器の白黒フラグ</param>
		''' <returns>変換数</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As V63Auth.CTrackInfoCollection, _
											   ByRef destList As V72Auth.CTrackInfoCollection, _
											   ByVal intStartIndex As Integer, _
											   ByVal IsMonochrome As Boolean) As Integer
			' Holds the destination indices of tracks that may be overwritten; it grows by one
			' slot per match through ReDim Preserve.
			Dim arrIndex() As Integer = Nothing
			Dim intCheckNum As Integer = 0
			Dim intConvertNum As Integer = 0
			Dim i As Integer

			With destList
				' When intStartIndex is at or past the end of destList, nothing is scanned or
				' moved and the function returns 0.
				If intStartIndex < .Count Then
					For i = intStartIndex To .Count - 1
						' Only destination tracks flagged Appended or Modified at or after
						' intStartIndex become targets. For example, with five tracks, a start
						' index of 2 and flagged tracks at 2 and 4, arrIndex becomes {2, 4}.
						Select Case .Item(i).EditFlag
							Case V72Common.CEnumDefine.EEditFlag.Appended, V72Common.CEnumDefine.EEditFlag.Modified
								ReDim Preserve arrIndex(intCheckNum)
								arrIndex(intCheckNum) = i
								intCheckNum += 1
						End Select
					Next

					' Source items are paired with targets only when at least one target slot was
					' found.
					If intCheckNum > 0 Then
						For Each item As V63Auth.CTrackInfo In sourceList
							Select Case item.EditFlag
								Case V63Common.CEnumDefine.EEditFlag.Registered, _
									 V63Common.CEnumDefine.EEditFlag.Appended, _
									 V63Common.CEnumDefine.EEditFlag.Modified
									' The n-th source item with eNormal, eInsert or eUpdate is
									' written into the n-th collected slot, so order is paired by
									' position. Once every slot is filled, the remaining such items
									' are not moved. The return value is ignored because the
									' existing destination item is updated in place.
									If intConvertNum >= intCheckNum Then Exit For
									ConvertItem(item, .Item(arrIndex(intConvertNum)), IsMonochrome)
									intConvertNum += 1
								' Source items with any other edit flag are skipped and use up no
								' target slot.
								Case Else
							End Select
						Next
					End If
				End If
			End With

			' The count equals the smaller of the qualifying source items and the target slots. In
			' the example above, three qualifying source items fill slots 2 and 4 and the function
			' returns 2.
			Return intConvertNum
		End Function

		''' <summary>
		''' Track単体情報変換
		''' </summary>
		''' <param name="source">変換元Trackコレクション</param>
		''' <param name="dest">変換先Trackコレクション</param>
		''' <param name="IsMonochrome">機器の白黒フラグ</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As V63Auth.CTrackInfo, _
										   ByVal dest As V72Auth.CTrackInfo, _
										   ByVal IsMonochrome As Boolean) As V72Auth.CTrackInfo
			' A missing source yields Nothing, and the destination is left untouched.
			If source Is Nothing Then
				Return Nothing
			End If
			If dest Is Nothing Then
				dest = New V72Auth.CTrackInfo
			End If

			With dest
				' The track setting is always rebuilt as a new object, so any setting the
				' destination already held is replaced.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

				' When the source has no counter block, an existing destination keeps its current
				' TrackCounter.
				If source.TrackCounter IsNot Nothing Then
					.TrackCounter = New V72Param.CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						Dim intIndex As Integer = 0

						'CTotalCounterList の変換
						.TotalCounterList = New V72Param.CTypeCounterCollection
						For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
						Next intIndex

						'CCopyCounterList の変換
						.CopyCounterList = New V72Param.CTypeCounterCollection
						For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
						Next intIndex

						'CPrintCounterList の変換
						.PrintCounterList = New V72Param.CTypeCounterCollection
						For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
						Next intIndex

						'CScanFaxCounterList の変換
						.ScanFaxCounterList = New V72Param.CTypeCounterCollection
						For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
						Next intIndex

						'CTotalSizeCounterList の変換
						.TotalSizeCounterList = New V72Param.CSizeCounterCollection
						For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
						Next intIndex
					End With
				End If

				' The edit flag is mapped through the shared common helper rather than copied,
				' because the V63 and V72 flag enums are separate types.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With

			Return dest
		End Function

		''' <summary>
		''' トラック設定変換
		''' </summary>
		''' <param name="source">変換元設定情報</param>
		''' <param name="dest">変換先設定情報</param>
		''' <param name="IsMonochrome">IsMonochromeフラグ</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTrackSetting(ByVal source As V63Param.CTrackSetting, _
												   ByRef dest As V72Param.CTrackSetting, _
												   ByVal IsMonochrome As Boolean) As V72Param.CTrackSetting
			If dest Is Nothing Then
				dest = New V72Param.CTrackSetting
			End If

			' Source is dereferenced without a check, so callers must pass a non-Nothing setting.
			' The nested objects such as TotalPrint and FunctionLimit are written into the
			' instances dest already holds.
			With dest
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword
				.AccountStop = source.AccountStop

				'TotalPrint
				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With

				'BwPrint
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With

				'ColorPrint
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With

				'ColorSend
				.ColorSend.IsSend = source.ColorSend.IsSend

				'BoxNumberLimit
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are carried
					' over unchanged.
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With

				'FunctionLimit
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
					'v50CH
					If IsMonochrome = False Then
						.EnableCopy2 = source.FunctionLimit.EnableCopy2
						.EnablePrint2 = source.FunctionLimit.EnablePrint2
						.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
					Else
						' On a monochrome device, a "BlackOnly" restriction becomes "All". For
						' example, a source EnableCopy2 of "BlackOnly" is stored as "All", while
						' any other value is copied as is. The same rule applies to printing and
						' print-send.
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
					' Scan and fax-send limits are copied the same way whether or not the device
					' is monochrome.
					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With

			End With

			Return dest
		End Function

		''' <summary>
		''' 用紙種別カウンター変換
		''' </summary>
		''' <param name="source">変換元カウンター情報</param>
		''' <param name="dest">変換先カウンター情報</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As V63Param.CTypeCounter, _
												  ByRef dest As V72Param.CTypeCounter) As V72Param.CTypeCounter
			' Because dest is ByRef, a caller that passes a Nothing variable receives the newly
			' created counter in that variable as well as in the return value.
			If dest Is Nothing Then
				dest = New V72Param.CTypeCounter
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function

		''' <summary>
		''' 用紙サイズカウンター変換
		''' </summary>
		''' <param name="source">変換元カウンター情報</param>
		''' <param name="dest">変換先カウンター情報</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As V63Param.CSizeCounter, _
												  ByRef dest As V72Param.CSizeCounter) As V72Param.CSizeCounter
			If dest Is Nothing Then
				dest = New V72Param.CSizeCounter
			End If

			With dest
				' Only the size code and count are carried over; a non-Nothing dest is overwritten
				' in place.
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function

	End Class
End Namespace
