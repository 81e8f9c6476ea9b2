' Converts user-authentication tracking records from the V62 data objects into their V74
' counterparts. CreateCollection builds a new V74 collection from every source item.
' MoveCollection instead writes source items into existing destination entries marked Appended or
' Modified. Both hand each item to ConvertItem, which copies the track setting through
' ConvertTrackSetting and rebuilds the counter lists through ConvertTypeCounter and
' ConvertSizeCounter. IsMonochrome passes down unchanged until ConvertTrackSetting, where it turns
' "BlackOnly" function limits into "All".
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V62toV74.Common

Namespace V62toV74.UserAuth
Public Class CTrack

    ''' <summary>
	''' コピーコレクションの作成
	''' </summary>
	''' <param name="sourceList">変換元コレクション</param>
	''' <param name="IsMonochrome">モノクロフラグ</param>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV62.Device.UserAuth.CTrackInfoCollection, _
                                            ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CTrackInfoCollection

		Dim itemArr As New DataObjectV74.Device.UserAuth.CTrackInfoCollection
		For Each item As DataObjectV62.Device.UserAuth.CTrackInfo In sourceList
			' Passing Nothing as dest makes ConvertItem allocate a fresh V74 item. A Nothing
			' source item makes ConvertItem return Nothing, and that value is handed to Add as it
			' is.
			itemArr.Add(ConvertItem(item, Nothing, IsMonochrome))
		Next
		Return itemArr

    End Function

    ''' <summary>
	''' オブジェクトの移送
	''' </summary>
	''' <param name="sourceList">変換元オブジェクト</param>
	''' <param name="destList">変換先オブジェクト</param>
	''' <param name="IsMonochrome">モノクロフラグ</param>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV62.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DataObjectV74.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal IsMonochrome As Boolean) As Integer

		' Holds the destination indexes that may receive data, in ascending order. ReDim Preserve
		' grows it by one element per match, and it stays Nothing when no index matches.
		Dim intAddr() As Integer = Nothing
		Dim intAddrCounter As Integer = 0
		Dim intCounter As Integer = 0
		Dim intIndex As Integer
		With destList
			' Nothing is written and 0 is returned when intStartIndex is past the last index.
			If intStartIndex <= .Count - 1 Then
				' Only entries from intStartIndex onward with an Appended or Modified flag are
				' recorded. For example, with Count 5, start 2 and flags Registered, Modified,
				' Appended at indexes 2 to 4, intAddr becomes {3, 4} and intAddrCounter becomes 2.
				For intIndex = intStartIndex To .Count - 1
					Select Case .Item(intIndex).EditFlag
						Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
							ReDim Preserve intAddr(intAddrCounter)
							intAddr(intAddrCounter) = intIndex
							intAddrCounter += 1
					End Select
				Next
				If intAddrCounter > 0 Then
					' Source items flagged Registered, Appended or Modified fill the recorded
					' slots in order. Items with any other flag are skipped and use up no slot.
					' Continuing the example, three eligible source items are handled this way:
					' the first two go into entries 3 and 4, the third is dropped, and 2 is
					' returned.
					For Each item As DataObjectV62.Device.UserAuth.CTrackInfo In sourceList
						Select Case item.EditFlag
							Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended, _
								DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
								If intCounter >= intAddrCounter Then Exit For
								' The return value is discarded. The conversion takes effect
								' because ConvertItem writes its fields onto the destination
								' object it is given.
								ConvertItem(item, .Item(intAddr(intCounter)), IsMonochrome)
								intCounter += 1
						End Select
					Next
				End If
			End If
		End With
		' The count equals both the number of source items converted and the number of destination
		' entries overwritten.
		Return intCounter

    End Function


    ''' <summary>
	''' オブジェクトの移送
	''' </summary>
	''' <param name="source">変換元オブジェクト</param>
	''' <param name="dest">変換先オブジェクト</param>
	''' <param name="IsMonochrome">モノクロフラグ</param>
    Public Shared Function ConvertItem(ByVal source As DataObjectV62.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DataObjectV74.Device.UserAuth.CTrackInfo, _
                                       ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CTrackInfo

		' A Nothing source returns Nothing before dest is created or touched.
		If source Is Nothing Then
			Return Nothing
		End If
		If dest Is Nothing Then
			dest = New DataObjectV74.Device.UserAuth.CTrackInfo
		End If
		With dest
			' Nothing is passed as the target, so a new setting object always replaces the one on
			' dest. ConvertTrackSetting reads source.TrackSetting without checking it for Nothing.
			.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
			' When the source has no counter, dest keeps whatever TrackCounter it already had.
			' This matters when MoveCollection reuses an existing entry.
			If source.TrackCounter IsNot Nothing Then
				' The counter and all five lists are rebuilt rather than merged, so any counts on
				' a reused dest are discarded. Each source list is read through .Count, so the
				' source lists themselves must not be Nothing.
				.TrackCounter = New DataObjectV74.Device.UserAuth.Parameter.CTrackCounter
				With .TrackCounter
					.TrackID = source.TrackCounter.TrackID
					.TrackType = source.TrackCounter.TrackType
					Dim counter As Integer = 0
					.TotalCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
					For counter = 0 To source.TrackCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add( _
							ConvertTypeCounter(source.TrackCounter.TotalCounterList(counter), Nothing))
					Next
					.CopyCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
					For counter = 0 To source.TrackCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add( _
							ConvertTypeCounter(source.TrackCounter.CopyCounterList(counter), Nothing))
					Next
					.PrintCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
					For counter = 0 To source.TrackCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add( _
							ConvertTypeCounter(source.TrackCounter.PrintCounterList(counter), Nothing))
					Next
					.ScanFaxCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
					For counter = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add( _
							ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(counter), Nothing))
					Next
					.TotalSizeCounterList = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
					For counter = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add( _
							ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(counter), Nothing))
					Next
				End With
			End If
			' The V62 edit flag is mapped to the V74 enumeration by the shared helper rather than
			' copied directly.
			.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear
		End With
		Return dest

    End Function

    ''' <summary>
    ''' Copies the V62 track settings field by field into dest and creates dest when it is Nothing.
    ''' Because dest is ByRef, a caller passing a variable receives the new object through it as
    ''' well as through the return value. Nested groups such as TotalPrint and FunctionLimit are
    ''' written through dest's existing sub-objects rather than replaced, so those sub-objects must
    ''' already exist on dest.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CTrackSetting, _
                                                              ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, _
                                                              ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
        End If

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
            ' Only the IsSend value of ColorSend is carried over.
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
                ' On a colour device the three copy and print limits are copied exactly as they
                ' are.
                If IsMonochrome = False Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    ' On a monochrome device a "BlackOnly" limit becomes "All", and any other
                    ' value is copied unchanged. For example, an EnableCopy2 of "BlackOnly"
                    ' becomes "All", while EnablePrint2 and EnablePrintSend2 follow the same rule
                    ' on their own.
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
                ' Scan and fax-send limits are copied regardless of IsMonochrome.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

            End With
        End With
        Return dest

	End Function

    ''' <summary>
    ''' Copies the counter type and its count into dest, creating dest when it is Nothing.
    ''' ConvertItem passes the literal Nothing, so only the returned object is used there.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
		If dest Is Nothing Then
			dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
		End If
		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With
		Return dest

	End Function

    ''' <summary>
    ''' Works the same way as ConvertTypeCounter, but for size-keyed counters, copying SizeCode and
    ''' Count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
		If dest Is Nothing Then
			dest = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
		End If
		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With
		Return dest

	End Function

End Class
End Namespace
