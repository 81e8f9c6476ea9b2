' Converts tracking-management records from the V51 data-object model into the V53 model, either
' by building a new V53 collection or by overwriting existing V53 entries in place.
' CreateCollection and MoveCollection both pass each record to ConvertItem, which calls
' ConvertTrackSetting for the settings block and ConvertTypeCounter or ConvertSizeCounter for
' every counter entry. All methods are shared and keep no state between calls. The IsMonochrome
' flag is passed down unchanged to ConvertTrackSetting, where it alters three function-limit
' values. Each converter takes an optional destination object and allocates a new one only when it
' receives Nothing.
Namespace V51toV53.UserAuth

''' <summary>
''' 追跡管理情報のアップコンバートクラス
''' </summary>
''' <remarks></remarks>
Public Class CTrack

    ''' <summary>
    ''' 追跡管理情報コレクションを作成します。
    ''' </summary>
    ''' <param name="sourceList">変換元追跡管理情報リスト</param>
    ''' <returns>変換後追跡管理情報リスト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection

        ' Every source item produces one new V53 item, in source order, because ConvertItem is
        ' given Nothing as its destination.
        Dim destCollection As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection

        For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfo In sourceList
            destCollection.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
        Next

        Return destCollection

    End Function

    ''' <summary>
    ''' 追跡管理情報コレクションを作成します。
    ''' </summary>
    ''' <param name="sourceList">変換元追跡管理情報リスト</param>
    ''' <returns>変換した件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

        Dim i As Integer
        Dim intDestIndex As Integer
        ' Holds the indices of reusable destination slots and grows by one element at a time
        ' through ReDim Preserve; it stays Nothing until the first slot is found.
        Dim intTargetIndexList() As Integer = Nothing
        Dim intTargetCount As Integer = 0

        ' Counts the slots written so far and also gives the position of the next slot in
        ' intTargetIndexList.
        intDestIndex = 0

        With destList
            ' When intStartIndex is past the last destination entry, nothing is scanned or written
            ' and 0 is returned.
            If intStartIndex <= .Count - 1 Then
                For i = intStartIndex To .Count - 1
                    ' Only destination entries from intStartIndex onward whose flag is Modified or
                    ' Deleted are collected as slots to overwrite, and entries with any other flag
                    ' are never touched. For example, with Count 5, start 2, and entries 2 to 4
                    ' flagged Modified, Registered and Deleted, the slots are 2 and 4.
                    Select Case .Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve intTargetIndexList(intTargetCount)
                            intTargetIndexList(intTargetCount) = i
                            intTargetCount = intTargetCount + 1
                    End Select
                Next i

                ' When no slot was collected, the source list is not read at all.
                If intTargetCount > 0 Then
                    For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfo In sourceList
                        ' Sources flagged Registered, Appended or Modified are copied, and any
                        ' other source is skipped without using a slot. Continuing the example,
                        ' sources flagged Appended, Deleted, Modified and Registered fill slot 2,
                        ' are skipped, fill slot 4, and then leave the loop, so the method returns
                        ' 2.
                        Select Case sourceItem.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' Each copied source fills the next collected slot in order, and
                                ' qualifying sources beyond intTargetCount are not written.
                                ' The target
                                ' entry is updated in place, so the return value is not needed.
                                If intDestIndex >= intTargetCount Then Exit For
                                ' ConvertItem replaces the slot's TrackSetting and, when the
                                ' source has counters, its TrackCounter. It also overwrites the
                                ' slot's EditFlag with the value mapped from the source flag.
                                ConvertItem(sourceItem, .Item(intTargetIndexList(intDestIndex)), IsMonochrome)
                                intDestIndex = intDestIndex + 1
                        End Select
                    Next 'sourceItem
                End If
            End If
        End With

        ' Number of target slots overwritten, at most the number of qualifying sources.
        Return intDestIndex

    End Function

    ''' <summary>
    ''' 追跡管理情報を変換します。
    ''' </summary>
    ''' <param name="source">変換元追跡管理情報情報</param>
    ''' <returns>変換後追跡管理情報情報</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo

        Dim i As Integer

        ' A missing source yields Nothing and leaves any given destination unchanged.
        If source Is Nothing Then
            Return Nothing
        End If

        ' dest is passed ByVal, so a newly created object reaches the caller only through the
        ' return value, while an existing object is modified in place.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' TrackSetting is always rebuilt as a new object because Nothing is passed, so a
            ' reused destination loses its previous setting object.
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' When the source has no counters, the destination's existing TrackCounter is left as
            ' it was. For a slot reused by MoveCollection, this means the old counters remain.
            If Not source.TrackCounter Is Nothing Then
                ' A new counter object and new lists are built, so counters already on a reused
                ' destination are discarded rather than merged.
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackCounter

                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    i = 0

                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection

                    ' Each of the five counter lists is copied element by element in the same
                    ' order, and an empty source list gives an empty destination list.
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                    Next

                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection

                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                    Next

                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection

                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection

                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection

                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next

                End With
            End If

            ' The flag goes through the shared helper because the V51 and V53 edit flags belong to
            ' different enum types.
            .EditFlag = v51toV53.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function

    ''' <summary>
    ''' 追跡管理設定を変換します。
    ''' </summary>
    ''' <param name="source">変換元追跡管理設定</param>
    ''' <returns>変換後追跡管理設定</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting

        ' dest is passed ByRef here, so a caller that passes a Nothing variable gets the new
        ' object assigned back to it as well as returned.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

            ' The nested groups from TotalPrint to FunctionLimit are written field by field
            ' through the existing sub-objects of dest rather than replaced.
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
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                ' On colour devices the three values are copied as they are. On monochrome devices
                ' a "BlackOnly" restriction is widened to "All", and any other value passes
                ' unchanged. For example, EnableCopy2 "BlackOnly" becomes "All" when IsMonochrome
                ' is True and stays "BlackOnly" when it is False.
                If IsMonochrome = False Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    If (source.FunctionLimit.EnableCopy2 = "BlackOnly") Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If
                    If (source.FunctionLimit.EnablePrint2 = "BlackOnly") Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If
                    If (source.FunctionLimit.EnablePrintSend2 = "BlackOnly") Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If

                End If
                ' The scan and fax-send limits are copied regardless of IsMonochrome.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With

            ' Both custom patterns are disabled whatever the source holds, and no source value is
            ' read for them.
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
    ''' 種類別カウンタを変換します。
    ''' </summary>
    ''' <param name="source">変換元種類別カウンタ情報</param>
    ''' <returns>変換後種類別カウンタ情報</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

        ' Both counter converters follow the same pattern: they allocate only when dest is
        ' Nothing, copy the two fields, and return the object that dest now refers to, which is
        ' also assigned back to the caller's variable.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' 用紙別カウンタを変換します。
    ''' </summary>
    ''' <param name="source">変換元用紙別カウンタ情報</param>
    ''' <returns>変換後用紙別カウンタ情報</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

        ' Size counters carry SizeCode where type counters carry CounterType, and the count is
        ' copied unchanged.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function

End Class

End Namespace
