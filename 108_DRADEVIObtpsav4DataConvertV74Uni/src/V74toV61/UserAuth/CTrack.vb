' Converts user-authentication track records from the V74 data objects into their V61
' counterparts, either as a new collection or by writing into free slots of an existing one.
' CreateCollection and MoveCollection both pass each record to ConvertItem. ConvertItem builds the
' track setting through ConvertTrackSetting and copies the five counter lists through
' ConvertTypeCounter and ConvertSizeCounter. The app option and the monochrome flag pass unchanged
' down to ConvertTrackSetting, where together they decide whether the "All" copy and print
' permissions become "BlackOnly". Every method is Shared and works only on its arguments.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV61.Common
Imports C74_UserAuth = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports C74_Param = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports C74_Common = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace V74toV61.UserAuth
	Public Class CTrack
#Region "CreateCollection"
		''' <summary>
		''' Builds a new V61 collection with one converted item per source item, in source order; an
		''' empty source gives an empty collection.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As C74_UserAuth.CTrackInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As CTrackInfoCollection
			Dim destList As New CTrackInfoCollection
			For Each item As C74_UserAuth.CTrackInfo In sourceList
				' Passing Nothing as dest makes ConvertItem allocate a new CTrackInfo for each
				' entry.
				destList.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
			Next
			Return (destList)
		End Function
#End Region

#Region "MoveCollection"
		''' <summary>
		''' Reuses existing V61 entries instead of appending. Source records flagged Deleted,
		''' Registered or Modified are written, in source order, over destination entries from
		''' intStartIndex onward flagged Appended or Deleted, and the number written is returned.
		''' Example: five destination entries, intStartIndex 2, entries 2 and 4 Appended; source
		''' flags Registered, Appended, Modified fill entry 2, then entry 4, and the result is 2.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As C74_UserAuth.CTrackInfoCollection _
											 , ByRef destList As CTrackInfoCollection _
											 , ByVal intStartIndex As Integer _
											 , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
											 , ByVal IsMonochrome As Boolean _
											 ) As Integer
			' Indices of reusable destination slots, grown one element at a time; intLoopCount1
			' counts the slots and intLoopCount2 counts the slots already filled.
			Dim intIndex1() As Integer = Nothing
			Dim intLoopCount1 As Integer = 0
			Dim intLoopCount2 As Integer = 0

			' Nothing is written and 0 is returned when intStartIndex is past the last index.
			If intStartIndex > destList.Count - 1 Then      ' 前頭カーソルが、件数を超えていたら、処理不要
				Return intLoopCount2
			End If

			With destList
				For i As Integer = intStartIndex To .Count - 1
					Select Case .Item(i).EditFlag
						Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
							' ReDim Preserve keeps the earlier indices while making room for the
							' next one.
							ReDim Preserve intIndex1(intLoopCount1)
							intIndex1(intLoopCount1) = i
							intLoopCount1 += 1
					End Select
				Next

				' With no free slot the array stays Nothing, so the source pass is skipped and 0
				' is returned.
				If intLoopCount1 > 0 Then
					For Each item As C74_UserAuth.CTrackInfo In sourceList
						Select Case item.EditFlag
							Case C74_Common.CEnumDefine.EEditFlag.Deleted, C74_Common.CEnumDefine.EEditFlag.Registered, C74_Common.CEnumDefine.EEditFlag.Modified
								' Once every recorded slot is used, the remaining source records
								' are not converted, and the return value tells the caller how
								' many were.
								If intLoopCount2 >= intLoopCount1 Then Exit For
								' The existing destination object is updated in place, so it keeps
								' its position in destList and the list reference itself is not
								' replaced.
								ConvertItem(item, .Item(intIndex1(intLoopCount2)), oAppOption, IsMonochrome)
								intLoopCount2 += 1
						End Select
					Next
				End If
			End With

			Return (intLoopCount2)
		End Function
#End Region

#Region "ConvertItem"
		''' <summary>
		''' 集計単位 オブジェクト変換
		''' </summary>
		''' <param name="source">変換元オブジェクト[74]</param>
		''' <param name="dest">変換先オブジェクト[61]</param>
		''' <param name="oAppOption">アプリオプション</param>
		''' <param name="IsMonochrome">モノクロ機かどうか</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As C74_UserAuth.CTrackInfo, ByVal dest As CTrackInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As CTrackInfo
			' A missing source yields Nothing and leaves dest untouched.
			If source Is Nothing Then
				Return Nothing
			End If
			' When dest is given, its fields are overwritten; TrackSetting is always replaced,
			' while TrackCounter keeps its old value if the source has none.
			If dest Is Nothing Then
				dest = New CTrackInfo
			End If
			With dest
				' *** TrackSetting ***
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
				' *** TrackCounter ***
				If source.TrackCounter IsNot Nothing Then
					' A new counter object and new collections are built each time, with each
					' entry copied one by one, so the V61 object holds its own V61 counters.
					.TrackCounter = New CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						Dim i As Integer = 0

						' *** TotalCounterList ***
						.TotalCounterList = New CTypeCounterCollection
						For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
						Next
						' *** CopyCounterList ***
						.CopyCounterList = New CTypeCounterCollection
						For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
						Next
						' *** PrintCounterList ***
						.PrintCounterList = New CTypeCounterCollection
						For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
						Next
						' *** ScanFaxCounterList ***
						.ScanFaxCounterList = New CTypeCounterCollection
						For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
						Next
						' *** TotalSizeCounterList ***
						.TotalSizeCounterList = New CSizeCounterCollection
						For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
						Next
					End With
				End If
				' *** EditFlag ***
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				' *** IsExecuteCounterClear ***
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With
			' dest is ByVal, so a caller that passed Nothing must use this returned reference.
			Return (dest)
		End Function

		''' <summary>
		''' dest is ByRef: when a variable holding Nothing is passed, that variable receives the new
		''' object; ConvertItem passes a literal Nothing and uses only the return value.
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As C74_Param.CTrackSetting, ByRef dest As CTrackSetting, _
															   ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As CTrackSetting
			If dest Is Nothing Then
				dest = New CTrackSetting
			End If
			With dest
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword
				.AccountStop = source.AccountStop

				' The nested print, send, box and function blocks write into sub-objects of dest,
				' so those sub-objects must already exist on the CTrackSetting being filled.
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

					' 一括設定機能で設定変換設定を無効としている場合
					If IsMonochrome = True AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
						' On a monochrome device with the option off, "All" is narrowed to
						' "BlackOnly" and any other value passes through unchanged. For example,
						' EnableCopy2 "All" becomes "BlackOnly" here, while a colour device keeps
						' "All".
						If (source.FunctionLimit.EnableCopy2 = "All") Then
							.EnableCopy2 = "BlackOnly"
						Else
							.EnableCopy2 = source.FunctionLimit.EnableCopy2
						End If

						If (source.FunctionLimit.EnablePrint2 = "All") Then
							.EnablePrint2 = "BlackOnly"
						Else
							.EnablePrint2 = source.FunctionLimit.EnablePrint2
						End If

						If (source.FunctionLimit.EnablePrintSend2 = "All") Then
							.EnablePrintSend2 = "BlackOnly"
						Else
							.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
						End If
					Else
						' A colour device, or a monochrome one with the option set, takes the
						' three permissions unchanged.
						.EnableCopy2 = source.FunctionLimit.EnableCopy2
						.EnablePrint2 = source.FunctionLimit.EnablePrint2
						.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
					End If

					' Scan and fax-send permissions are copied as they are, whatever the device
					' type.
					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With
			End With
			Return (dest)
		End Function

		''' <summary>
		''' 機能毎のカウンタ情報 ｵﾌﾞｼﾞｪｸﾄ変換
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As C74_Param.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
			' Both callers pass Nothing, so a new counter is created for each entry; only the
			' counter type and count are carried over.
			If dest Is Nothing Then
				dest = New CTypeCounter
			End If
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function

		''' <summary>
		''' 用紙サイズ毎のカウンタ情報 ｵﾌﾞｼﾞｪｸﾄ変換
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As C74_Param.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
			' Works the same way for paper-size counters: the size code and count are copied into
			' a new object when dest is Nothing.
			If dest Is Nothing Then
				dest = New CSizeCounter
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
