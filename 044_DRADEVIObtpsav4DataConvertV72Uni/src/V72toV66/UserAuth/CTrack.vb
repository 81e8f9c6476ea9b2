' Converts user-authentication track records (account settings plus usage counters) from the
' KoFileTool object model into the TmpFileTool model. CreateCollection builds a new list by
' converting every source item, while MoveCollection writes into existing destination slots
' flagged Appended or Modified, starting at a given index. Both paths go through ConvertItem,
' which copies settings via ConvertTrackSetting and rebuilds each counter list with
' ConvertTypeCounter and ConvertSizeCounter. IsMonochrome and the app option only change how three
' function-limit values are mapped.
Imports KoFileTool = DRADEVIO.bt.psa.v4.DataObjectV72
Imports TmpFileTool = DRADEVIO.bt.psa.v4.DataObjectV66
Imports KoAppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V72toV66.UserAuth
	Public Class CTrack
		''' <summary>
		''' 認証対象一覧(ユニティファイル新形式)から（旧形式)に変換する
		''' </summary>
		Public Shared Function CreateCollection(sourceList As KoFileTool.Device.UserAuth.CTrackInfoCollection, oAppOption As KoAppOption.CAppOption, IsMonochrome As Boolean) As TmpFileTool.Device.UserAuth.CTrackInfoCollection
			' The result keeps the source order, one entry per source item; an empty source gives
			' an empty list.
			Dim retList As New TmpFileTool.Device.UserAuth.CTrackInfoCollection

			Dim TrackInfo As KoFileTool.Device.UserAuth.CTrackInfo
			For Each TrackInfo In sourceList
				' Passing Nothing as dest makes ConvertItem create a fresh object; a Nothing
				' source item adds a Nothing entry.
				retList.Add(ConvertItem(TrackInfo, Nothing, oAppOption, IsMonochrome))
			Next
			Return retList
		End Function

		''' <summary>
		''' 旧形式一覧にユニティファイルの新形式一覧をマージする
		''' </summary>
		''' <param name="sourceList">新形式</param>
		''' <param name="destList">旧形式最大数分のリスト</param>
		Public Shared Function MoveCollection(sourceList As KoFileTool.Device.UserAuth.CTrackInfoCollection, ByRef destList As TmpFileTool.Device.UserAuth.CTrackInfoCollection, intStartIndex As Integer, oAppOption As KoAppOption.CAppOption, IsMonochrome As Boolean) As Integer
			Dim TrackInfo As KoFileTool.Device.UserAuth.CTrackInfo

			Dim i As Integer
			Dim intAddObj() As Integer = Nothing
			Dim intAddObjCount As Integer = 0
			Dim intCount As Integer = 0
			With destList
				' Nothing is filled and 0 is returned when intStartIndex is beyond the last
				' slot.
				If intStartIndex < .Count Then
					' Collects, in ascending order, the indexes of slots flagged Appended or
					' Modified. For example, with Count 5, intStartIndex 1 and flags Registered,
					' Appended, Modified, Appended at indexes 1 to 4, intAddObj becomes {2, 3, 4}.
					For i = intStartIndex To .Count - 1
						Select Case .Item(i).EditFlag
							Case TmpFileTool.Device.Common.CEnumDefine.EEditFlag.Appended, TmpFileTool.Device.Common.CEnumDefine.EEditFlag.Modified
								ReDim Preserve intAddObj(intAddObjCount)
								intAddObj(intAddObjCount) = i
								intAddObjCount += 1
						End Select
					Next

					If intAddObjCount > 0 Then
						' 下層のデータを設定
						For Each TrackInfo In sourceList
							' Only sources flagged Registered, Appended or Modified use up a slot;
							' any other flag is skipped.
							If TrackInfo.EditFlag = KoFileTool.Device.Common.CEnumDefine.EEditFlag.Registered Or _
								 TrackInfo.EditFlag = KoFileTool.Device.Common.CEnumDefine.EEditFlag.Appended Or _
								 TrackInfo.EditFlag = KoFileTool.Device.Common.CEnumDefine.EEditFlag.Modified Then
								' intCount also indexes intAddObj, so qualifying sources past the
								' last collected slot are left out.
								If intCount >= intAddObjCount Then Exit For
								' Overwrites the existing slot object in place, including its
								' EditFlag. With three collected slots and five qualifying
								' sources, the first three sources fill slots in order and the
								' rest are dropped.
								ConvertItem(TrackInfo, .Item(intAddObj(intCount)), oAppOption, IsMonochrome)
								intCount += 1
							End If
						Next
					End If
				End If
			End With

			' The number of slots filled, never more than the number of Appended or Modified slots
			' found.
			Return intCount

		End Function

		''' <summary>
		''' 項目を再帰的にコピーする
		''' </summary>
		Public Shared Function ConvertItem(source As KoFileTool.Device.UserAuth.CTrackInfo, dest As TmpFileTool.Device.UserAuth.CTrackInfo, oAppOption As KoAppOption.CAppOption, IsMonochrome As Boolean) As TmpFileTool.Device.UserAuth.CTrackInfo
			' A Nothing source returns Nothing, and any dest passed in is left untouched.
			If source Is Nothing Then Return Nothing
			If dest Is Nothing Then
				dest = New TmpFileTool.Device.UserAuth.CTrackInfo
			End If

			With dest
				' Nothing is passed, so TrackSetting is always replaced with a new object rather
				' than updated in place.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
				' With no source counter, dest keeps whatever TrackCounter it already had, which
				' matters when MoveCollection reuses a slot.
				If Not source.TrackCounter Is Nothing Then
					.TrackCounter = New TmpFileTool.Device.UserAuth.Parameter.CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType
						Dim lngCounter As Integer = 0
						' Each counter list is rebuilt from scratch, so entries left over from a
						' reused slot are discarded and source order is kept.
						.TotalCounterList = New TmpFileTool.Device.UserAuth.Parameter.CTypeCounterCollection
						For lngCounter = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(lngCounter), Nothing))
						Next

						.CopyCounterList = New TmpFileTool.Device.UserAuth.Parameter.CTypeCounterCollection
						For lngCounter = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(lngCounter), Nothing))
						Next

						.PrintCounterList = New TmpFileTool.Device.UserAuth.Parameter.CTypeCounterCollection
						For lngCounter = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(lngCounter), Nothing))
						Next

						.ScanFaxCounterList = New TmpFileTool.Device.UserAuth.Parameter.CTypeCounterCollection
						For lngCounter = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(lngCounter), Nothing))
						Next

						.TotalSizeCounterList = New TmpFileTool.Device.UserAuth.Parameter.CSizeCounterCollection
						For lngCounter = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(lngCounter), Nothing))
						Next
					End With
				End If
				' The two models use separate EEditFlag enums, so the flag is translated through
				' GetEditFlag instead of assigned directly.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				' Copied as is, so a counter clear requested on the source carries over to the
				' converted record.
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With
			Return dest
		End Function

		''' <summary>
		''' 項目を再帰的にコピーする
		''' </summary>
		Public Shared Function ConvertTrackSetting(source As KoFileTool.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As TmpFileTool.Device.UserAuth.Parameter.CTrackSetting, oAppOption As KoAppOption.CAppOption, IsMonochrome As Boolean) As TmpFileTool.Device.UserAuth.Parameter.CTrackSetting

			' dest is ByRef, so a newly created object is also written back to the caller's
			' variable; ConvertItem passes the literal Nothing and relies only on the return
			' value.
			If dest Is Nothing Then
				dest = New TmpFileTool.Device.UserAuth.Parameter.CTrackSetting
			End If

			With dest
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword
				.AccountStop = source.AccountStop
				' Values go into dest's existing sub-objects, so TotalPrint, BwPrint, ColorPrint,
				' ColorSend, BoxNumberLimit and FunctionLimit must already be non-Nothing on both
				' dest and source.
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

				' Only IsSend is carried over for ColorSend.
				.ColorSend.IsSend = source.ColorSend.IsSend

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
					' When IsMonochrome is True and BulkFunctionConvertTrueIsColor is False, an
					' "All" value for copy, print or print-send becomes "BlackOnly", e.g.
					' EnableCopy2 "All" turns into "BlackOnly", while any other value is copied
					' unchanged; if either condition fails, all three are copied as is.
					If IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor Then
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
						.EnableCopy2 = source.FunctionLimit.EnableCopy2
						.EnablePrint2 = source.FunctionLimit.EnablePrint2
						.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
					End If
					' Scan and fax-send values are never adjusted for monochrome.
					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With
			End With
			Return dest
		End Function

		''' <summary>
		''' 項目を再帰的にコピーする
		''' </summary>
		Public Shared Function ConvertTypeCounter(source As KoFileTool.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As TmpFileTool.Device.UserAuth.Parameter.CTypeCounter) As TmpFileTool.Device.UserAuth.Parameter.CTypeCounter

			' Same ByRef create-if-Nothing pattern as ConvertTrackSetting; ConvertItem always
			' passes Nothing, so each call returns a new counter.
			If dest Is Nothing Then
				dest = New TmpFileTool.Device.UserAuth.Parameter.CTypeCounter
			End If

			With dest
				' Only the counter type and its count are copied.
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function
		''' <summary>
		''' 項目を再帰的にコピーする
		''' </summary>
		Public Shared Function ConvertSizeCounter(source As KoFileTool.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As TmpFileTool.Device.UserAuth.Parameter.CSizeCounter) As TmpFileTool.Device.UserAuth.Parameter.CSizeCounter
			' Creates the destination when Nothing, then copies the size code and count, giving
			' one new entry per source entry when called from ConvertItem.
			If dest Is Nothing Then
				dest = New TmpFileTool.Device.UserAuth.Parameter.CSizeCounter
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function

	End Class
End Namespace
