' Converts user-auth track records from the V521 data objects into the V55 data objects.
' CreateCollection builds a new V55 collection by passing each source item to ConvertItem with no
' target. MoveCollection instead writes converted source items into existing V55 items that are
' already marked Appended or Modified. ConvertItem fills one track record, handing the setting
' block to ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter.
' IsMonochrome is passed down only to ConvertTrackSetting, where it changes three function-limit
' values.
Namespace V521toV55.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Returns a collection with the same length and order as sourceList. Because ConvertItem is
    ''' given Nothing, every item is newly created, and a Nothing source item yields a Nothing
    ''' entry.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfoCollection
        Dim destList As New bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfoCollection

        Dim sourceItem As bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo
        For Each sourceItem In sourceList
            destList.Add(CTrack.ConvertItem(sourceItem, Nothing, IsMonochrome))
        Next


        Return destList
    End Function

    ''' <summary>
    ''' Pairs edited source items, in source order, with dest items from intStartIndex onward whose
    ''' flag is Appended or Modified, and overwrites those dest items in place. Example: dest has 5
    ''' items, intStartIndex is 1, and indexes 1 to 4 are flagged Registered, Appended, Registered,
    ''' Modified, so the slots are 2 and 4. Source flags Appended, Registered, Deleted, Modified
    ''' then fill item 2, skip, fill item 4 and stop, returning 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal IsMonochrome As Boolean) As Integer
        Dim index As Integer
        Dim addCount As Integer
        ' Holds the dest indexes of qualifying items and stays Nothing when none qualify; the
        ' addCount check below keeps it from being read in that case.
        Dim addRecordList() As Integer = Nothing

        addCount = 0
        Dim count As Integer = 0

        Dim sourceItem As bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo
        With destList
            ' When intStartIndex is past Count - 1, nothing is converted and 0 is returned.
            If intStartIndex <= .Count - 1 Then
                For index = intStartIndex To .Count - 1
                    Select Case .Item(index).EditFlag
                        Case bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve grows the array by one and keeps the earlier entries,
                            ' so addRecordList(n) is the nth qualifying dest index in ascending
                            ' order.
                            ReDim Preserve addRecordList(addCount)
                            addRecordList(addCount) = index
                            addCount = addCount + 1
                        Case Else
                    End Select
                Next

                ' The source list is walked only when at least one slot was found; otherwise the
                ' function returns 0.
                If addCount > 0 Then
                    ' 追加対象のレコードとなる場合
                    For Each sourceItem In sourceList
                        ' Source items flagged Add, Update or Delete each take the next collected
                        ' slot. Default items are skipped and use no slot. Edited source items
                        ' beyond the slots are left out.
                        Select Case sourceItem.EditFlag
                            Case bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted

                                ' This is checked before converting, so the loop ends at the first
                                ' edited source item with no slot left instead of indexing past
                                ' addRecordList.
                                If count >= addCount Then Exit For
                                ' ConvertItem fills the existing dest item itself, so its return
                                ' value is not needed. That item's TrackSetting is replaced with a
                                ' new object rather than updated.
                                CTrack.ConvertItem(sourceItem, .Item(addRecordList(count)), IsMonochrome)
                                count = count + 1
                            Case bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered

                        End Select
                    Next

                End If
            End If
        End With

        ' count is the number of dest items overwritten, never more than addCount.
        Return count

    End Function

    ''' <summary>
    ''' Fills dest, or a new item when dest is Nothing, and returns it. A Nothing source returns
    ''' Nothing and leaves dest untouched. Because dest is passed by value, a caller passing Nothing
    ''' gets the new item only through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfo, _
                                        ByVal IsMonochrome As Boolean) As bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfo
        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then
            dest = New bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfo()
        End If
        Dim index As Integer

        With dest
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' When the source has no counter block, dest.TrackCounter is not assigned, so an
            ' existing dest keeps its old counters.
            If source.TrackCounter IsNot Nothing Then
                ' A fresh counter object and fresh lists are built on each call, so counters
                ' already on dest are discarded rather than merged.
                .TrackCounter = New bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    index = 0

                    ' Total Counter
                    .TotalCounterList = New bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
                    ' Each list is copied entry by entry in the same order, and an empty source
                    ' list gives an empty dest list.
                    For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(index), Nothing))
                    Next

                    ' Copy Counter
                    .CopyCounterList = New bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(index), Nothing))
                    Next

                    ' Print Counter
                    .PrintCounterList = New bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(index), Nothing))
                    Next

                    ' Scan/Fax Counter
                    .ScanFaxCounterList = New bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(index), Nothing))
                    Next

                    ' Total Size Counter
                    .TotalSizeCounterList = New bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(index), Nothing))
                    Next

                End With
            End If

            ' The edit flag is mapped from the V521 enum to the V55 enum through the shared
            ' helper.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the V521 setting field by field into dest, creating dest when it is Nothing. Because
    ''' dest is ByRef, the caller's variable also receives the new object. Fields not assigned here
    ''' keep dest's existing or default values.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByVal IsMonochrome As Boolean) As bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then
            dest = New bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTrackSetting()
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
                'V55新規機能追加 START
                If Not IsMonochrome Then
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
                'V55新規機能追加 END
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

            End With

            With .CopyCustomPattern
                ' The custom patterns are not read from the source; IsEnable is set to False for
                ' every converted setting.
                .IsEnable = False
            End With

            With .ScanCustomPattern
                .IsEnable = False
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and count into dest, creating dest when it is Nothing. ConvertItem
    ''' always passes Nothing, so each of its calls yields a new counter.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter) As bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Follows the same pattern as ConvertTypeCounter, but each entry is keyed by SizeCode instead
    ''' of by counter type.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter) As bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter()
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
