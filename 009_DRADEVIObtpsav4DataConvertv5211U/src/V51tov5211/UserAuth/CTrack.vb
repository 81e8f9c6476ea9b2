' Converts user-auth track records from the V51 data objects into their V5211 counterparts.
' CreateCollection builds a new V5211 collection by converting every source item, while
' MoveCollection writes converted source items into existing entries of a V5211 list that are
' flagged Appended or Modified. Both go through ConvertItem, which builds the setting with
' ConvertTrackSetting and rebuilds each counter list with ConvertTypeCounter and
' ConvertSizeCounter. IsMonochrome is passed down that path unchanged and is read only in
' ConvertTrackSetting, where it rewrites "BlackOnly" copy and print limits.
Namespace V51tov5211.UserAuth
Public Class CTrack

    ''' <summary>
    ''' ConvertItem is given Nothing as dest, so every item in the result is a new object, added in
    ''' the order sourceList enumerates. A Nothing source item yields Nothing, and that value is
    ''' what gets passed to Add.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV51.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV5211.Device.UserAuth.CTrackInfoCollection
        Dim dataCollection As DataObjectV5211.Device.UserAuth.CTrackInfoCollection
        Dim sourceItem As DataObjectV51.Device.UserAuth.CTrackInfo

        dataCollection = New DataObjectV5211.Device.UserAuth.CTrackInfoCollection

        For Each sourceItem In sourceList
            dataCollection.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
        Next

        Return dataCollection
    End Function

    ''' <summary>
    ''' Pairs source items with destination slots by order only, not by any key: the k-th eligible
    ''' source item is written into the k-th Appended or Modified entry at or after intStartIndex.
    ''' The result is the number of entries overwritten, never more than the smaller of the two
    ''' counts. destList itself is never reassigned; only its items change.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV51.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV5211.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

        Dim intIndex As Integer
        Dim intEditCnt As Integer
        Dim intArrIndex() As Integer

        intArrIndex = Nothing
        intEditCnt = 0
        Dim intMergeCnt As Integer = 0

        ' Runs only when intStartIndex is at or before the last index of destList. Otherwise 0
        ' is returned and nothing changes.
        If intStartIndex <= destList.Count - 1 Then
            ' Example: with intStartIndex 2 and flags Appended, some other flag, Modified,
            ' Appended at indexes 2 to 5, the slot array becomes {2, 4, 5}.
            For intIndex = intStartIndex To destList.Count - 1
                Select Case destList.Item(intIndex).EditFlag
                    Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                        ' The array grows by one element per slot, so it stays Nothing when no
                        ' slot is found; the intEditCnt test below guards its use.
                        ReDim Preserve intArrIndex(intEditCnt)
                        intArrIndex(intEditCnt) = intIndex
                        intEditCnt = intEditCnt + 1
                    Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                        ReDim Preserve intArrIndex(intEditCnt)
                        intArrIndex(intEditCnt) = intIndex
                        intEditCnt = intEditCnt + 1
                End Select
            Next

            If intEditCnt > 0 Then
                Dim sourceItem As DataObjectV51.Device.UserAuth.CTrackInfo

                ' Each source item flagged Registered, Appended or Modified takes one slot; items
                ' with any other flag are skipped and take none.
                For Each sourceItem In sourceList
                    Select Case sourceItem.EditFlag
                        Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered, _
                            DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified

                            ' Stops once every slot is filled: with the slots {2, 4, 5} above and
                            ' five eligible source items, the first three are written, 3 is
                            ' returned and the last two are dropped.
                            If intMergeCnt >= intEditCnt Then Exit For
                            ' The existing destination object is filled through its reference, so
                            ' the return value is not needed.
                            ConvertItem(sourceItem, destList(intArrIndex(intMergeCnt)), IsMonochrome)
                            intMergeCnt = intMergeCnt + 1
                    End Select
                Next
            End If
        End If

        Return intMergeCnt
    End Function

    ''' <summary>
    ''' Fills dest when one is given, otherwise a new object, and returns it; a Nothing source
    ''' returns Nothing and leaves dest untouched.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV5211.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV5211.Device.UserAuth.CTrackInfo
        Dim intIndex As Integer

        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.CTrackInfo()

        With dest
            ' The track setting is always replaced by a newly built object, even when dest was
            ' supplied.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' Without a source counter, dest keeps whatever TrackCounter it already had.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DataObjectV5211.Device.UserAuth.Parameter.CTrackCounter()

                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    intIndex = 0

                    ' Each counter list is replaced by a new collection filled in source order, so
                    ' old destination counters are discarded and an empty source list gives an
                    ' empty collection.
                    .TotalCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1 Step 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
                    Next intIndex

                    .CopyCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1 Step 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
                    Next intIndex

                    .PrintCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1 Step 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
                    Next intIndex

                    .ScanFaxCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1 Step 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
                    Next intIndex

                    .TotalSizeCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1 Step 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
                    Next intIndex
                End With
            End If

            ' The flag is mapped between the two enum types through CCommon.GetEditFlag rather
            ' than copied, and it replaces the flag MoveCollection matched on.
            .EditFlag = DataConvertv5211.UnityToUnity.V51tov5211.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the plain settings, then writes ColorSend, BoxNumberLimit and FunctionLimit values
    ''' into sub-objects that dest already holds; none of them is created here. dest is ByRef, so a
    ''' Nothing variable passed in receives the new object.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting()

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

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
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                ' On colour models the copy and print limits pass through unchanged.
                If Not IsMonochrome Then

                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2

                Else

                    'モノクロ機対応
                    'Copy（カラー機）=BlackOnlyの場合
                    If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                        ' "BlackOnly" becomes "All"; any other value is copied as it is.
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If
                    'Print（カラー機）=BlackOnlyの場合
                    If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If
                End If

                ' Scan and fax-send limits are copied whatever IsMonochrome is.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With

            With .CopyCustomPattern
                ' Both custom patterns are always disabled; nothing is read from the source for
                ' them.
                .IsEnable = False
            End With

            With .ScanCustomPattern
                .IsEnable = False
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and count; like the other converters, a Nothing dest is replaced by
    ''' a new object through ByRef.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter()

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Same pattern for size counters, carrying SizeCode and Count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter()

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
