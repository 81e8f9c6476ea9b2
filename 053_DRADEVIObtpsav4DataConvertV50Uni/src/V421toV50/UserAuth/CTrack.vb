' Converts user tracking records from the V421 data objects to the V50 data objects, either into a
' new collection or by overwriting chosen entries of an existing one. CreateCollection and
' MoveCollection both walk the source collection and pass each record to ConvertItem, which copies
' the track setting, the counters, the edit flag and the counter-clear flag. ConvertItem hands the
' nested parts to ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter. Each of these
' fills the destination it is given, or creates one when given Nothing. All methods are Shared and
' keep no state between calls.
Namespace V421toV50.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Builds a fresh V50 collection with one converted entry per source entry, in source order,
    ''' whatever each entry's edit flag is.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection

        For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfo In sourceList
            ' Passing Nothing makes ConvertItem allocate a new object; a Nothing source entry is
            ' added as Nothing.
            destList.Add(ConvertItem(sourceItem, Nothing))
        Next

        CreateCollection = destList

    End Function

    ''' <summary>
    ''' Fills existing slots in destList instead of building a new list, and returns how many slots
    ''' were filled. Nothing is written when intStartIndex is past the last index of destList.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

        ' intTargetIndex collects the destination positions that may be overwritten, and intCount
        ' counts how many of them have been filled so far.
        Dim intTargetCount As Integer = 0
        Dim intTargetIndex() As Integer = Nothing
        Dim intCount As Integer = 0

        With destList
            If intStartIndex <= (.Count - 1) Then

                For index As Integer = intStartIndex To (.Count - 1)

                    ' Only destination slots whose EditFlag is Registered are kept as targets;
                    ' every other slot is skipped by Continue For.
                    Select Case .Item(index).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                            'Do Nothing
                        Case Else
                            Continue For
                    End Select

                    ' The array grows by one element per target, keeping earlier entries, so it
                    ' ends up exactly intTargetCount long.
                    ReDim Preserve intTargetIndex(intTargetCount)
                    intTargetIndex(intTargetCount) = index
                    intTargetCount += 1
                Next

                If intTargetCount > 0 Then
                    ' Example: destList has 5 items, intStartIndex is 1, and items 1 and 3 are
                    ' Registered, so the targets are {1, 3}. The first two qualifying source items
                    ' overwrite slots 1 and 3, a third qualifying item reaches Exit For, and the
                    ' result is 2.
                    For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfo In sourceList
                        ' Source items with a flag other than Registered, Appended or Modified are
                        ' not copied and use up no target slot.
                        Select Case sourceItem.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every target slot is filled, so any extra qualifying
                                ' source items are dropped.
                                If intCount >= intTargetCount Then Exit For
                                ' The existing destination object is passed in, so it is updated
                                ' in place rather than replaced in the list.
                                ConvertItem(sourceItem, destList(intTargetIndex(intCount)))
                                intCount += 1
                            Case Else
                                'Do Nothing
                        End Select
                    Next
                End If

            End If
        End With

        ' Returns 0 when intStartIndex is past the end or no slot is Registered.
        MoveCollection = intCount

    End Function
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo

        ' A Nothing source gives Nothing, even when a destination object was supplied.
        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo()

        With dest
            ' A new track setting object is always created, which replaces any setting the
            ' supplied dest already held.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
            ' When the source has no counter, dest keeps whatever TrackCounter it already had.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim i As Integer = Nothing
                    ' Each counter list is rebuilt from scratch rather than merged, so entries
                    ' from an earlier conversion into the same dest are discarded.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If
            ' The V421 flag is mapped to its V50 value through CCommon.GetEditFlag rather than
            ' copied directly.
            .EditFlag = V421toV50.Common.CCommon.GetEditFlag(source.EditFlag)

            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function
    ''' <summary>
    ''' Copies the basic track fields and the print, send and box-limit settings. The V50-only
    ''' function limits and custom patterns are set from fixed rules. Because dest is ByRef, a
    ''' caller that passes a variable holding Nothing gets the new object back in it. source and its
    ''' sub-settings must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting()

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            ' These blocks write into the sub-objects dest already holds instead of assigning new
            ' ones.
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

            ' Copy, print and print-send are always fully enabled. Only scan and fax send depend
            ' on whether colour sending was allowed.
            With .FunctionLimit
                .EnableCopy2 = "All"
                .EnablePrint2 = "All"
                .EnablePrintSend2 = "All"
                ' For example, a source with ColorSend.IsSend = False gives "BlackOnly" for both
                ' scan and fax send.
                If source.ColorSend.IsSend = True Then
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If
            End With

            ' Custom copy and scan patterns are always turned off on conversion.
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
    ''' Copies the counter type and count. Like the other helpers, it creates dest when it is
    ''' Nothing and sets the caller's ByRef variable to it.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter()

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the size code and count into dest, and creates dest first when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter()

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function

End Class
End Namespace
