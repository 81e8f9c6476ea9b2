' Converts user-authentication track records from the V613 data objects into the V72 data objects.
' CreateCollection builds a new V72 collection by converting every source item into a fresh
' object. MoveCollection instead overwrites existing V72 items that are flagged Appended or
' Modified, starting at a given index. Both paths go through ConvertItem, which fills a V72
' CTrackInfo from the source setting (ConvertTrackSetting) and, when present, from its counters
' (ConvertTypeCounter and ConvertSizeCounter). The IsMonochrome flag is passed down to
' ConvertTrackSetting, where it changes how three function-limit strings are carried over.
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Namespace V613toV72.UserAuth
''' <summary>
''' Holds only Shared functions and no fields, so separate calls share no state and need no set-up
''' order.
''' </summary>
Public Class CTrack
    ''' <summary>
    ''' Method to call convert method ((DataObjectV613)CTrackInfoCollection -> (DataObjectV72)CTrackInfoCollection)
    ''' </summary>
    ''' <param name="sourceList">DataObjectV613.CTrackInfoCollection</param>
    ''' <returns>DataObjectV72.CTrackInfoCollection</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) _
    As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection
        Dim source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfo
        Dim destList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection = _
                    New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection

        ' Passing Nothing as dest makes ConvertItem allocate each V72 item. A Nothing entry in
        ' sourceList adds Nothing to destList, because ConvertItem returns Nothing for it. An
        ' empty sourceList gives an empty collection.
        For Each source In sourceList
            destList.Add(ConvertItem(source, Nothing, IsMonochrome))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Method to call convert method ((DataObjectV613)CTrackInfoCollection -> (DataObjectV72)CTrackInfoCollection)
    ''' </summary>
    ''' <param name="sourceList">DataObjectV613.CTrackInfoCollection</param>
    ''' <param name="destList">DataObjectV72.CTrackInfoCollection</param>
    ''' <returns>Number of items to move</returns>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfoCollection, _
                    ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
                    ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) _
    As Integer
        Dim source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfo
        ' Index collects the positions in destList of items flagged Appended or Modified. It grows
        ' one slot at a time and stays Nothing when no such item exists.
        Dim Index As Integer()
        Dim intIndex As Integer = 0
        Dim intMoveCount As Integer = 0
        Dim i As Integer
        With destList
            ' When intStartIndex is past the last index, nothing is written and 0 is
            ' returned.
            If intStartIndex < .Count Then
                ' check index whose editflag is add(2) or update(4)
                i = intStartIndex
                ' Example: flags at positions 0–4 are Modified, none, Appended, Appended, none,
                ' and intStartIndex is 1. Position 0 is skipped, so Index becomes {2, 3} and
                ' intIndex ends at 2.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve sets the upper bound to intIndex, giving intIndex+1
                            ' elements while keeping the positions already stored.
                            ReDim Preserve Index(intIndex)
                            Index(intIndex) = i
                            intIndex += 1
                    End Select
                Next

                ' With no target slots, Index is still Nothing, so the source pass must not run.
                If intIndex > 0 Then
                    ' Source items are paired in order with the collected slots. Only items
                    ' flagged Add, Update or Delete use up a slot; the others are skipped.
                    ' Continuing the example, sources Add, none, Delete, Update: Add fills slot 2
                    ' and Delete fills slot 3. Update then meets intMoveCount 2 >= intIndex 2 and
                    ' the loop exits.
                    For Each source In sourceList
                        Select Case source.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add, _
                                 DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Update, _
                                 DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Delete
                                If intMoveCount >= intIndex Then Exit For
                                ' The existing V72 item is passed as dest, so ConvertItem writes
                                ' into it in place and the returned reference can be ignored. The
                                ' destList reference itself is never reassigned despite being
                                ' ByRef.
                                ConvertItem(source, .Item(Index(intMoveCount)), IsMonochrome)
                                intMoveCount += 1
                        End Select
                    Next
                End If
            End If
        End With
        ' The count of overwritten items. It is lower than the number of slots when the flagged
        ' sources run out first, and 0 when intStartIndex is at or past Count.
        Return intMoveCount
    End Function

    ''' <summary>
    ''' Method to create dest object ((DataObjectV613)CTrackInfo -> (DataObjectV72)CTrackInfo)
    ''' </summary>
    ''' <param name="source">DataObjectV613.CTrackInfo</param>
    ''' <param name="dest">DataObjectV72.CTrackInfo</param>
    ''' <returns>DataObjectV72.CTrackInfo</returns>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfo, _
                    ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) _
    As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo
        ' A Nothing source leaves any passed dest untouched.
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' A literal Nothing is passed, so TrackSetting is always replaced by a new object even
            ' when dest already had one. source.TrackSetting must not be Nothing, because
            ' ConvertTrackSetting reads its members without a check.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' When the source has no counter, dest.TrackCounter is not assigned. A dest reused by
            ' MoveCollection therefore keeps its previous counter.
            If Not source.TrackCounter Is Nothing Then
                ' A new counter object is built each time, so a reused dest never mixes old and
                ' new counter entries.
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackCounter

                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim i As Integer = 0

                    ' Each of the five lists is rebuilt from scratch in source index order. Each
                    ' source list must be non-Nothing, since its Count is read directly.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' The two versions use different enum types, so the edit flag is translated through
            ' GetEditFlag rather than copied.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Method to create dest object ((DataObjectV613)CTrackSetting -> (DataObjectV72)CTrackSetting)
    ''' </summary>
    ''' <param name="source">DataObjectV613.CTrackSetting</param>
    ''' <param name="dest">DataObjectV72.CTrackSetting</param>
    ''' <returns>DataObjectV72.CTrackSetting</returns>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTrackSetting, _
                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) _
    As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
        ' Because dest is ByRef, a caller variable that holds Nothing also receives the newly
        ' created object, not only the return value.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

            ' The nested With blocks write into sub-objects of dest and read sub-objects of source
            ' without creating or checking them, so both sides must already hold these
            ' sub-objects.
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
                ' On a colour device, the three colour-dependent limits are copied unchanged.
                If IsMonochrome = False Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    ' On a monochrome device, "BlackOnly" is widened to "All" and any other value
                    ' is copied. For example, EnableCopy2 "BlackOnly" becomes "All", while
                    ' EnablePrint2 holding any other string keeps it. The same rule is applied to
                    ' each of the three settings in turn.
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
                ' Scan and fax-send limits are copied whatever IsMonochrome is.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Method to create dest object ((DataObjectV613)CTypeCounter -> (DataObjectV72)CTypeCounter)
    ''' </summary>
    ''' <param name="source">DataObjectV613.CTypeCounter</param>
    ''' <param name="dest">DataObjectV72.CTypeCounter</param>
    ''' <returns>DataObjectV72.CTypeCounter</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter, _
                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) _
    As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
        ' Same fill-or-create pattern as ConvertTrackSetting. Callers in this class pass Nothing,
        ' so a fresh counter is made for every list entry.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            ' source must not be Nothing; a Nothing entry in a source counter list would fail
            ' here.
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Method to create dest object ((DataObjectV613)CSizeCounter -> (DataObjectV72)CSizeCounter)
    ''' </summary>
    ''' <param name="source">DataObjectV613.CSizeCounter</param>
    ''' <param name="dest">DataObjectV72.CSizeCounter</param>
    ''' <returns>DataObjectV72.CSizeCounter</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounter, _
                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) _
    As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
        ' Same fill-or-create pattern. ConvertItem passes Nothing, so every size entry becomes a
        ' new object.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            ' The size code and its count are copied directly, with no mapping between the
            ' versions.
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
