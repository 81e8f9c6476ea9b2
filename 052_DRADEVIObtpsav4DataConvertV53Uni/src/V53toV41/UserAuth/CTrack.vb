' Converts track records from the 5.3 model into the 4.1 model. CreateCollection converts a whole
' list into a new one. MoveCollection instead writes source records into slots of an existing 4.1
' list that count as free. Both go through ConvertItem, which builds the setting part with
' ConvertTrackSetting, rebuilds the counter lists with ConvertTypeCounter and ConvertSizeCounter,
' and maps the edit flag through CCommon.GetEditFlag. Each helper takes an optional target,
' creates one when it is Nothing, and returns it.
Namespace V53toV41.UserAuth
Public Class CTrack

#Region "Method"

    ''' <summary>
    ''' CTrackInfoコレクション生成。
    ''' </summary>
    ''' <returns>CTrackInfoコレクション</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection) _
    As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection

        ' The result has one entry per source item, in source order. ConvertItem hands back
        ' Nothing for a Nothing item, and that is what gets added for it.
        Dim retList As New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection()
        For Each item As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
            retList.Add(ConvertItem(item, Nothing))
        Next

        Return retList
    End Function


    ''' <summary>
    ''' CTrackInfoコレクションコピー。
    ''' </summary>
    ''' <param name="sourceList">コピー元のCTrackInfoコレクション</param>
    ''' <param name="destList">コピー先のCTrackInfoコレクション(Column追加時に変換のみ行っている場合長さが変わるため参照渡し)</param>
    ''' <param name="intStartIndex">コピー先の開始インデックス</param>
    ''' <returns>コピー個数</returns>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection _
                                          , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection _
                                          , ByVal intStartIndex As Integer) As Integer

        Dim idx As Integer
        Dim intCount As Integer = 0
        Dim arrDestIndex As Integer() = Nothing
        Dim intArrayIndex As Integer = 0
        ' Only slots at or after intStartIndex are considered, and only those flagged Deleted or
        ' Registered count as free. When intStartIndex is at or past the end, nothing is written
        ' and 0 is returned.
        If intStartIndex < destList.Count Then
            '空きいっぱいの要素があるか？
            For idx = intStartIndex To destList.Count - 1
                If destList(idx).EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted OrElse _
                   destList(idx).EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    ' Grows the slot index array by one per free slot and keeps the earlier
                    ' entries. After the scan, intArrayIndex holds the number of free slots.
                    ReDim Preserve arrDestIndex(intArrayIndex)
                    arrDestIndex(intArrayIndex) = idx
                    intArrayIndex = intArrayIndex + 1
                End If
            Next
            If intArrayIndex > 0 Then
                '空きが見つかった
                For Each item As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
                    ' Only source items flagged Appended, Modified or NotRegistered are moved;
                    ' other items are skipped and take no slot. Example: from intStartIndex 2 the
                    ' dest flags are Registered, Modified and Deleted at 2, 3 and 4, so the free
                    ' slots are 2 and 4. With three Appended source items, the first goes to 2 and
                    ' the second to 4, the third is left out, and the method returns 2.
                    If item.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                       item.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified OrElse _
                       item.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                        If intCount >= intArrayIndex Then Exit For
                        ' The slot object is changed in place, including its EditFlag, which
                        ' ConvertItem sets from the source. A filled slot therefore no longer
                        ' reads as Deleted or Registered.
                        ConvertItem(item, destList(arrDestIndex(intCount)))
                        intCount = intCount + 1
                    End If
                Next
            End If
        End If

        ' The number of source items written, from 0 up to the number of free slots.
        Return intCount
    End Function

    ''' <summary>
    ''' CTrackInfo Convert
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo, _
                                        ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo) _
                                        As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo

        ' A Nothing source gives Nothing without touching dest. Because dest is ByVal here, a new
        ' object made for a Nothing dest reaches the caller only through the return value.
        If (source Is Nothing) Then Return (Nothing)
        If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo()
        With dest
            ' TrackSetting is always replaced by a new object, because Nothing is passed as its
            ' target; the setting object dest held before is not reused.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
            ' When the source has no counter, dest keeps whatever TrackCounter it already had.
            ' Otherwise a new counter replaces it and its five lists are rebuilt from scratch,
            ' with one converted entry per source entry and in the same order.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim idx As Integer = 0

                    .TotalCounterList = New  _
                        DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For idx = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(idx), Nothing))
                    Next

                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For idx = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(idx), Nothing))
                    Next

                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For idx = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(idx), Nothing))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For idx = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(idx), Nothing))
                    Next

                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For idx = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(idx), Nothing))
                    Next
                End With
            End If

            ' Any flag outside the seven named values comes back as NotRegistered.
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV41.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return (dest)
    End Function

    ''' <summary>
    ''' CTrackSetting Convert
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting
        ' The nested limit and send objects below are written into the ones dest already holds,
        ' whether that dest was passed in or created here.
        If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting()
        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            ' The IsPrint values copied here and the ColorSend.IsSend copied below are only
            ' provisional: the FunctionLimit block at the end overwrites all three.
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

            With source.FunctionLimit
                ' Print permission comes from three 5.3 function strings, and "All" is checked
                ' first. Any "All" enables both color and black-and-white printing. Otherwise, any
                ' "BlackOnly" enables black-and-white only. Otherwise, both are off. Example:
                ' EnableCopy2 "BlackOnly" with EnablePrint2 "All" gives both True. Because Equals
                ' is called on the literal, a Nothing field simply fails the test instead of
                ' throwing.
                If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse "All".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    'Off
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If

                ' Color send stays on only when fax send or scan is "All". "BlackOnly" or any
                ' other value turns it off.
                If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                    dest.ColorSend.IsSend = True
                Else
                    'Off
                    dest.ColorSend.IsSend = False
                End If
            End With

        End With

        Return (dest)

    End Function

    ''' <summary>
    ''' CTypeCounter Convert
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter

        ' The counter type and count are copied as they are; the ByRef target is created when it
        ' is Nothing.
        If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter()
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return (dest)
    End Function

    ''' <summary>
    ''' CSizeCounter Convert
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter

        ' The size code and count are copied as they are; the ByRef target is created when it is
        ' Nothing.
        If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter()
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return (dest)
    End Function

#End Region

End Class
End Namespace
