' Converts user-auth track (account) records from the V54 data objects into their V69
' counterparts. CreateCollection builds a new V69 collection from every source item, while
' MoveCollection writes source data into existing V69 items flagged Appended or Modified, from a
' start index onward. Both go through ConvertItem, which fills the settings through
' ConvertTrackSetting and, when the source has counters, rebuilds each counter list through
' ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag is passed down unchanged to
' ConvertTrackSetting, where it alters how the copy and print function limits are carried across.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Namespace V54toV69.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Passing Nothing as the destination makes ConvertItem allocate a fresh V69 item, so the
        ''' result has the same count and order as the source, and an empty source gives an empty
        ''' collection. A Nothing source entry is added as Nothing, because ConvertItem returns
        ''' Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfoCollection
            Dim retList As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfoCollection

            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo In sourceList
                retList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
            Next

            Return retList
        End Function

        ''' <summary>
        ''' Overwrites existing destination items in place instead of adding new ones, and returns
        ''' how many were filled. Example: dest has 5 items, intStartIndex is 2, and items 2 to 4
        ''' are Appended, Registered and Modified, so slots {2, 4} are collected. Source items
        ''' flagged Registered, Deleted, Modified and Appended then go to dest 2, skipped, dest 4,
        ''' and a stop, so 2 is returned. destList is ByRef but is never reassigned; only its items
        ''' change.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection _
                                    , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfoCollection _
                                    , ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            ' Holds the dest positions eligible for overwriting, in ascending order; it stays
            ' Nothing when no position qualifies.
            Dim indexList() As Integer = Nothing
            Dim i As Integer
            Dim indexCompList As Integer = 0
            Dim indexSource As Integer = 0
            With destList
                ' Nothing is filled, and 0 is returned, unless at least one dest item lies at or
                ' after intStartIndex.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                                ' Grows the array by one slot per match, so its upper bound always
                                ' equals indexCompList before the increment.
                                ReDim Preserve indexList(indexCompList)
                                indexList(indexCompList) = i
                                indexCompList += 1
                        End Select
                    Next
                    If indexCompList > 0 Then
                        ' Source items are matched to the collected slots in order. Items with a
                        ' flag outside these three are skipped and use no slot.
                        For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo In sourceList
                            Select Case sourceItem.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered _
                                   , DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended _
                                   , DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' Once every collected slot has been used, any remaining
                                    ' source items are ignored.
                                    If indexSource >= indexCompList Then Exit For
                                    ' The return value is not needed, because ConvertItem fills
                                    ' the given dest object itself.
                                    ConvertItem(sourceItem, .Item(indexList(indexSource)), IsMonochrome)
                                    indexSource += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' This can be less than indexCompList when the source has fewer eligible items than
            ' there are flagged slots; the unmatched dest items keep their old data.
            Return indexSource
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo _
                                           , ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfo _
                                           , ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfo
            ' A missing source item yields Nothing rather than an empty V69 item.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfo
            With dest
                ' TrackSetting is always replaced by a new object, because Nothing is passed as
                ' its destination. source.TrackSetting must not be Nothing, since
                ' ConvertTrackSetting reads it without a check.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' With no source counter, dest.TrackCounter is left as it was. On an existing item
                ' reused by MoveCollection, this keeps its previous counters.
                If Not source.TrackCounter Is Nothing Then
                    ' A new counter object replaces any existing one, so each list below is
                    ' rebuilt from scratch and ends with the same length and order as its source
                    ' list. Every source list must be non-null, because each loop reads its Count.
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim i As Integer = 0
                        '-- TotalCounterList
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next
                        '-- CopyCounterList
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next
                        '-- PrintCounterList
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next
                        '-- ScanFaxCounterList
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next
                        '-- TotalSizeCounterList
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If
                ' Edit flags belong to different V54 and V69 enum types, so they are mapped
                ' through GetEditFlag rather than assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the scalar settings, then writes into the sub-objects dest already holds
        ''' (TotalPrint, BwPrint and so on). These are not created here, so dest must come with
        ''' them. ByRef means a newly created object is written back to a caller that passed a
        ''' Nothing variable.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTrackSetting _
                                                   , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTrackSetting _
                                                   , ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTrackSetting
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                '-- TotalPrint
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                '-- BwPrint
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                '-- ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                '-- ColorSend
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                '-- BoxNumberLimit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                '-- FunctionLimit
                With .FunctionLimit
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    ' On a colour device, the three function-limit strings are copied unchanged.
                    If Not IsMonochrome Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' On a monochrome device, "BlackOnly" becomes "All" for copy, print and
                        ' print-send, because every job is black there anyway. Any other value
                        ' passes through unchanged, so "All" stays "All".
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
                    ' Scan and fax-send limits are copied the same way whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies one per-type count. A Nothing dest is replaced by a new object and handed back
        ''' through ByRef; source must be non-null.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter _
                                                  , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, keyed by paper size code instead of counter type. A
        ''' Nothing dest gets a new object, and source must be non-null.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter _
                                                  , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
