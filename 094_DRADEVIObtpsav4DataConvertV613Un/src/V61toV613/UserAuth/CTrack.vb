' Converts V61 track records, with their settings and usage counters, into V613 objects.
' CreateCollection builds a fresh list by calling ConvertItem with no destination. MoveCollection
' instead writes converted items into existing destination entries that are flagged Modify or
' Delete. ConvertItem hands the settings to ConvertTrackSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. IsMonochrome is passed down to ConvertTrackSetting,
' where it decides how the colour-related function limits are carried over.
Imports System

Namespace V61toV613.UserAuth
    ''' <summary>
    ''' 4.6.3.1 CTrackInfoCollectionイベントクラス
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' 4.6.3.1.2.1 CreateCollection
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>

        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV61.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) _
                                                        As DataObjectV613.Device.UserAuth.CTrackInfoCollection

            ' The output keeps the input's order and count. A Nothing entry in sourceList becomes
            ' a Nothing entry, because ConvertItem returns Nothing for it.
            Dim destList As New DataObjectV613.Device.UserAuth.CTrackInfoCollection()
            Dim item As DataObjectV61.Device.UserAuth.CTrackInfo
            For Each item In sourceList
                destList.Add(ConvertItem(item, Nothing, IsMonochrome))
            Next
            Return destList
        End Function


        ''' <summary>
        ''' 4.6.3.1.2.2 MoveCollection
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <param name="destList">変換先データ</param>
        ''' <param name="intStartIndex">更新開始位置</param>
        ''' <returns>変換したデータ件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV61.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV613.Device.UserAuth.CTrackInfoCollection, _
                                                                    ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

            ' Pairs items by position in two filtered sequences: the n-th source item flagged
            ' Appended, Modified or Deleted is written into the n-th destination slot at or after
            ' intStartIndex that is flagged Modify or Delete. Example: Count 5, start 2, and dest
            ' flags Modify, another flag, Delete give slots {2, 4}. Source flags Appended,
            ' another, Modified, Deleted then send the first to dest(2) and the Modified one to
            ' dest(4). The Deleted one ends the loop, and 2 is returned.
            Dim intIndex As Integer
            Dim intUpdateArray() As Integer = Nothing
            Dim intUpdateArrayCount As Integer = 0
            Dim intConvCnt As Integer = 0

            ' Only entries from intStartIndex to the end are scanned. For example, with Count 5
            ' and intStartIndex 2, indices 2 to 4 are checked. With intStartIndex 5 or more,
            ' nothing is scanned and 0 is returned.
            If intStartIndex <= destList.Count - 1 Then
                For intIndex = intStartIndex To destList.Count - 1
                    ' Only Modify and Delete mark a destination entry as a slot that can be
                    ' overwritten; every other flag is skipped.
                    Select Case destList(intIndex).EditFlag
                        Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modify, DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Delete
                            ' ReDim Preserve grows the index array by one for each match and keeps
                            ' the indices already stored.
                            ReDim Preserve intUpdateArray(intUpdateArrayCount)
                            intUpdateArray(intUpdateArrayCount) = intIndex
                            intUpdateArrayCount = intUpdateArrayCount + 1
                    End Select
                Next

                ' When no slot qualifies, sourceList is never read and 0 is returned.
                If intUpdateArrayCount > 0 Then
                    Dim item As DataObjectV61.Device.UserAuth.CTrackInfo
                    For Each item In sourceList
                        Select Case item.EditFlag
                            Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Qualifying source items beyond the number of slots are dropped,
                                ' not appended to destList.
                                If intConvCnt >= intUpdateArrayCount Then Exit For
                                ' The return value is ignored because ConvertItem writes into the
                                ' given destination object in place.
                                ConvertItem(item, destList(intUpdateArray(intConvCnt)), IsMonochrome)
                                intConvCnt = intConvCnt + 1
                        End Select
                    Next
                End If
            End If
            ' Counts only the items actually written, so the result is never more than the number
            ' of slots found.
            Return intConvCnt
        End Function


        ''' <summary>
        ''' 4.6.3.1.2.3 ConvertItem
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>

        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV61.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV613.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) _
                                                        As DataObjectV613.Device.UserAuth.CTrackInfo

            ' Fills dest in place when one is given and otherwise creates it. In both cases the
            ' same object is returned, which lets MoveCollection discard the result.
            If source Is Nothing Then
                Return Nothing
            End If

            ' When called from CreateCollection, dest is always Nothing here, so every item
            ' becomes a new V613 object.
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.CTrackInfo()
            End If

            With dest
                ' TrackSetting is always replaced by a new object because Nothing is passed as its
                ' destination, so a reused dest does not keep its old setting object.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' When the source has no counter, dest.TrackCounter is left unchanged, so a reused
                ' dest keeps its earlier counters.
                If Not (source.TrackCounter Is Nothing) Then
                    ' A new counter object and new lists are built on each call, so earlier
                    ' counter entries never mix with the converted ones.
                    .TrackCounter = New DataObjectV613.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim intCounter As Integer = 0

                        .TotalCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection()
                        ' For an empty source list, the loop 0 To -1 runs zero times and the
                        ' destination list stays empty.
                        For intCounter = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intCounter), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intCounter = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCounter), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intCounter = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intCounter), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intCounter = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intCounter), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV613.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For intCounter = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intCounter), Nothing))
                        Next
                    End With
                End If

                ' The V61 and V613 edit flags are separate enum types, so the value is mapped
                ' rather than assigned.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                ' The counter-clear request is carried over unchanged in both the create and the
                ' move paths.
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            Return dest
        End Function

        ''' <summary>
        ''' 4.6.3.1.2.4 ConvertTrackSetting
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>

        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV61.Device.UserAuth.Parameter.CTrackSetting,
                                                          ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) _
                                                                As DataObjectV613.Device.UserAuth.Parameter.CTrackSetting
            ' source must not be Nothing, because its members are read without a check. The nested
            ' With blocks write into the sub-objects dest already holds instead of creating new
            ' ones.
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.Parameter.CTrackSetting()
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
                    ' On a colour device, the three colour-sensitive limits are copied unchanged.
                    ' On a monochrome device, "BlackOnly" is widened to "All" and any other value
                    ' is copied as is. For example, EnablePrint2 "BlackOnly" is written as "All",
                    ' while "None" would stay "None".
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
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
                    ' Scan and fax limits are outside the monochrome mapping and are copied the
                    ' same way for both device types.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' 4.6.3.1.2.5 ConvertTypeCounter
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>

        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV61.Device.UserAuth.Parameter.CTypeCounter,
                                                          ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CTypeCounter) _
                                                                As DataObjectV613.Device.UserAuth.Parameter.CTypeCounter
            ' Returns dest filled with the counter type and count. ConvertItem always passes
            ' Nothing, so each call there produces a new object.
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounter()
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' 4.6.3.1.2.6 ConvertSizeCounter
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>

        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV61.Device.UserAuth.Parameter.CSizeCounter, _
                                                          ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CSizeCounter) _
                                                                As DataObjectV613.Device.UserAuth.Parameter.CSizeCounter
            ' Works like ConvertTypeCounter but carries a size code, and yields a new object
            ' whenever Nothing is passed as dest.
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.Parameter.CSizeCounter()
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
